' Renders one page of a quarterly unemployment-insurance contribution report and its employee wage
' list onto the Graphics in PrArgs, reading every value from the report XML in PrArgs.RpXML. The
' constructor turns PrArgs.OutputType into three flags that choose which layers are drawn: the
' form artwork, the company and period header data, and the figures and employee rows. Print finds
' the Page element whose Number matches PrArgs.Page. It sends a Primary page to PrintPrimaryPage
' and any other page type to PrintSecondaryPage, passing that element. Both page methods shift the
' inherited offsets and return early through Header and NoPermission when
' Page_Information_Available is False. Otherwise they draw each enabled layer, and
' PrArgs.IsDisplayed switches every layer on regardless of the flags.
Imports System.Drawing
Imports System.Xml

''' <summary>
''' Imprime el Modelo de Pago - TX_WI_UCT101
''' </summary>
Public Class cPrTX_WI_UCT101
    Inherits cPrBase

    ''' <summary>
    ''' When True, PrintPrimaryPage draws the static form artwork: captions, grid lines, corner
    ''' marks and instructions. A False value is overridden when PrArgs.IsDisplayed is True.
    ''' </summary>
    Private LD_PrintPrimaryPage As Boolean
    ''' <summary>
    ''' Enables the header data layer (account numbers, quarter, year, due date, FEIN, company) on
    ''' both the primary and the list page.
    ''' </summary>
    Private LD_PrintSecondaryPage As Boolean
    ''' <summary>
    ''' Enables the amounts and monthly counts on the primary page, and the employee rows, totals
    ''' and page counter on the list page.
    ''' </summary>
    Private LD_PrintListPage As Boolean

#Region "Constructor"
    ''' <summary>
    ''' Valores por defecto del objeto cPrTX_WI_UCT101
    ''' </summary>
    Public Sub New(ByVal au_PrArgs As PrArgsType)
        ' Stored before Init is called and before OutputType is read below, so both run after the
        ' caller's arguments are in place.
        MyBase.PrArgs = au_PrArgs

        Call Init()

        ' An OutputType other than 1, 2 or 3 matches no case. All three flags then keep their
        ' Boolean default of False, and only PrArgs.IsDisplayed can enable any drawing.
        Select Case PrArgs.OutputType
            ' Completo
            Case 1
                LD_PrintPrimaryPage = True
                LD_PrintSecondaryPage = True
                LD_PrintListPage = True
                ' Solo Texto
            Case 2
                LD_PrintPrimaryPage = False
                LD_PrintSecondaryPage = True
                LD_PrintListPage = True
            ' OutputType 3 keeps only the variable figures and employee rows, leaving both the
            ' artwork and the header data off.
            Case 3
                LD_PrintPrimaryPage = False
                LD_PrintSecondaryPage = False
                LD_PrintListPage = True
        End Select
    End Sub
#End Region

#Region "Public Methods"
    ''' <summary>
    ''' Imprime la página según el PageType
    ''' </summary>
    Public Sub Print()
        Dim LO_XmlNode As XmlNode
        ' The XPath is built by concatenation, so with Page = 2 it becomes //Page[@Number=2], the
        ' first Page element anywhere in the document with that Number. If none matches,
        ' LO_XmlNode is Nothing and the next line throws a NullReferenceException.
        LO_XmlNode = PrArgs.RpXML.SelectSingleNode("//Page[@Number=" & PrArgs.Page & "]")

        Dim LD_PageType As String
        ' The PageType child must exist, or InnerText is read from Nothing and throws. Its text
        ' alone selects the layout.
        LD_PageType = LO_XmlNode.SelectSingleNode("PageType").InnerText

        Select Case LD_PageType
            ' Only a PageType of Primary uses the full form layout. Every other value, including
            ' an empty one, falls to the wage-list layout.
            Case "Primary"
                Call PrintPrimaryPage()

            Case Else
                ' The matched page element is handed on, so the list layout can read its Employee
                ' children without repeating the lookup.
                Call PrintSecondaryPage(LO_XmlNode)

        End Select
    End Sub
#End Region

#Region "Print Pages"
    ''' <summary>
    ''' Imprime la Primera Página del reporte
    ''' </summary> 
    Friend Sub PrintPrimaryPage()
        ' Pens are created up front. Both exit paths of this method dispose them together with
        ' LO_BasicFont.
        Dim LO_DottedPen As New Pen(Color.Black)
        LO_DottedPen.DashStyle = Drawing.Drawing2D.DashStyle.Dash

        Dim LO_DottedPenGray As New Pen(Color.LightGray)
        LO_DottedPenGray.DashStyle = Drawing.Drawing2D.DashStyle.Dot

        Dim LO_SolidPen As New Pen(Color.Black)
        LO_SolidPen.DashStyle = Drawing.Drawing2D.DashStyle.Solid

        ' LO_SolidPenGray is black and three units wide; it draws only the thick corner marks.
        Dim LO_SolidPenGray As New Pen(Color.Black)
        LO_SolidPenGray.Width = 3

        ' LO_BasicFont, in PrArgs.FontFamily_OCRA at size 10, is used for every value taken from
        ' the XML. The artwork uses the Arial fonts held in LO_CompanyInfo.
        Dim LO_BasicFont As New Font(PrArgs.FontFamily_OCRA, 10, FontStyle.Regular)

        ' Both offset pairs move 24 left and 16 up before anything is drawn. DeltaX/DeltaY place
        ' the form artwork and TX_DeltaX1/TX_DeltaY1 place the data text, so the two layers can be
        ' aligned independently. The change is written to the inherited values, not to a local
        ' copy.
        DeltaX = DeltaX - 24
        DeltaY = DeltaY - 16

        TX_DeltaX1 = TX_DeltaX1 - 24
        TX_DeltaY1 = TX_DeltaY1 - 16

        Dim LD_String As String
        Dim PageX, PageY As Single

        Dim LO_Graph As Graphics = PrArgs.Graphics

        ' Si no hay datos que imprimir, salir
        If Page_Information_Available = False Then
            ' On the no-data path, Header's return value becomes the Y at which NoPermission
            ' draws, starting from the data layer's left offset.
            PageY = Header("", "", "None")
            PageX = TX_DeltaX1
            NoPermission(PageX, PageY)

            ' The same five disposables are released before the early exit; LO_CompanyInfo has not
            ' been created yet on this path.
            LO_DottedPen.Dispose()
            LO_DottedPenGray.Dispose()
            LO_SolidPen.Dispose()
            LO_SolidPenGray.Dispose()
            LO_BasicFont.Dispose()
            Exit Sub
        End If

        ' Artwork layer. Each element sits at DeltaX/DeltaY plus a fixed offset, so moving the
        ' whole layer only needs a change to those two values.
        If PrArgs.IsDisplayed Or LD_PrintPrimaryPage Then

            ' LO_CompanyInfo is reused for every font change in this block. Each new Font is
            ' created only after the previous one is disposed, and the last one is disposed at the
            ' end of the block.
            Dim LO_CompanyInfo As New Font("Arial", 9, FontStyle.Bold)

            ' Title
            PageX = DeltaX + 53
            PageY = DeltaY + 29
            LO_Graph.DrawString("QUARTERLY CONTRIBUTION REPORT", LO_CompanyInfo, BrushBlack, PageX, PageY)
            PageX = DeltaX + 53
            PageY = DeltaY + 48
            LO_Graph.DrawString("TO BE FILED WITH QUARTERLY WAGE RPT.", LO_CompanyInfo, BrushBlack, PageX, PageY)

            'Leyendas - 1
            LO_CompanyInfo.Dispose()
            LO_CompanyInfo = New Font("Arial", 6, FontStyle.Bold)
            PageX = DeltaX + 53
            PageY = DeltaY + 72
            LO_Graph.DrawString("INSTRUCTIONS ON REVERSE SIDE", LO_CompanyInfo, BrushBlack, PageX, PageY)

            'Leyendas - 2
            LO_CompanyInfo.Dispose()
            LO_CompanyInfo = New Font("Arial", 6, FontStyle.Regular)
            PageX = DeltaX + 53
            PageY = DeltaY + 92
            ' Captions for items 1 to 7 sit in a left column at x 53 and a right column at about
            ' 237. The data layer later draws each value at the same x on the TX offsets, one line
            ' lower.
            LO_Graph.DrawString("1. U.I. ACCOUNT NUMBER", LO_CompanyInfo, BrushBlack, PageX, PageY)
            PageX = DeltaX + 238
            PageY = DeltaY + 92
            LO_Graph.DrawString("2. QUARTER", LO_CompanyInfo, BrushBlack, PageX, PageY)
            PageX = DeltaX + 320
            PageY = DeltaY + 92
            LO_Graph.DrawString("YEAR", LO_CompanyInfo, BrushBlack, PageX, PageY)

            PageX = DeltaX + 53
            PageY = DeltaY + 145
            LO_Graph.DrawString("1a. INTERNET ACCESS NUMBER", LO_CompanyInfo, BrushBlack, PageX, PageY)
            PageX = DeltaX + 53
            PageY = DeltaY + 155
            LO_Graph.DrawString("http://uiqtwrs.dwd.state.wi.us", LO_CompanyInfo, BrushBlack, PageX, PageY)

            PageX = DeltaX + 53
            PageY = DeltaY + 224
            LO_Graph.DrawString("3. REPORT AND PAYMENT DUE", LO_CompanyInfo, BrushBlack, PageX, PageY)
            PageX = DeltaX + 237
            PageY = DeltaY + 220
            LO_Graph.DrawString("4. ACCOUNT NUMBER", LO_CompanyInfo, BrushBlack, PageX, PageY)
            PageX = DeltaX + 53
            PageY = DeltaY + 276
            LO_Graph.DrawString("5. FEIN", LO_CompanyInfo, BrushBlack, PageX, PageY)
            PageX = DeltaX + 237
            PageY = DeltaY + 273
            LO_Graph.DrawString("6. EMPLOYER TELEPHONE NO.", LO_CompanyInfo, BrushBlack, PageX, PageY)

            PageX = DeltaX + 53
            PageY = DeltaY + 329
            LO_Graph.DrawString("7. EMPLOYER NAME AND ADDRESS", LO_CompanyInfo, BrushBlack, PageX, PageY)


            'Imprime recuadros para código de barra
            PageX = DeltaX + 365
            PageY = DeltaY + 24
            ' The corner mark is a vertical stroke 39 long and a horizontal stroke 44 long. They
            ' meet at (365, 63) relative to the artwork offsets.
            LO_Graph.DrawLine(LO_SolidPenGray, PageX, PageY, PageX, PageY + 39)
            PageX = DeltaX + 365
            PageY = DeltaY + 63
            LO_Graph.DrawLine(LO_SolidPenGray, PageX, PageY, PageX + 44, PageY)
            LO_CompanyInfo.Dispose()
            ' Switches to the OCR font at size 11 for the label beside the mark. The label's x of
            ' 431 is 66 right of the mark's vertical stroke.
            LO_CompanyInfo = New Font(PrArgs.FontFamily_OCRA, 11, FontStyle.Regular)
            PageX = DeltaX + 365 + 66
            PageY = DeltaY + 1 + 24
            LO_Graph.DrawString("03", LO_CompanyInfo, BrushBlack, PageX, PageY)

            PageX = DeltaX + 475
            PageY = DeltaY + 26
            ' Dotted light-gray outline of the item 8 to 18 column, 337.5 wide and 540.5 tall from
            ' (475, 26). The dividers below start at 477 and are 337 long, so they stay inside it.
            LO_Graph.DrawRectangle(LO_DottedPenGray, PageX, PageY, 337.5F, 540.5F)

            LO_CompanyInfo.Dispose()
            LO_CompanyInfo = New Font("Arial", 7, FontStyle.Bold)
            PageX = DeltaX + 486
            PageY = DeltaY + 28
            LO_Graph.DrawString("ITEM 8. MUST BE COMPLETED", LO_CompanyInfo, BrushBlack, PageX, PageY)

            ' Item 8 Lineas
            PageX = DeltaX + 477
            PageY = DeltaY + 39
            LO_Graph.DrawLine(LO_DottedPenGray, PageX, PageY, PageX + 337, PageY)

            LO_CompanyInfo.Dispose()
            LO_CompanyInfo = New Font("Arial", 6, FontStyle.Regular)
            ' The item 8 text lines step down 12 units each: 42, 54, 66 and 78.
            LD_String = "8."
            PageX = DeltaX + 489
            PageY = DeltaY + 42
            LO_Graph.DrawString(LD_String, LO_CompanyInfo, BrushBlack, PageX, PageY)
            PageX = DeltaX + 502
            PageY = DeltaY + 42
            LO_Graph.DrawString("MONTHLY DATA SHOULD COUNT ALL FULL-TIME AND PART-", LO_CompanyInfo, BrushBlack, PageX, PageY)
            PageX = DeltaX + 502
            PageY = DeltaY + 42 + 12
            LO_Graph.DrawString("TIME WORKERS IN COVERED EMPLOYMENT WHO WORKED", LO_CompanyInfo, BrushBlack, PageX, PageY)
            PageX = DeltaX + 502
            PageY = DeltaY + 42 + 12 * 2
            LO_Graph.DrawString("DURING OR RECEIVED PAY FOR THE PAYROLL PERIOD WHICH", LO_CompanyInfo, BrushBlack, PageX, PageY)
            PageX = DeltaX + 502
            PageY = DeltaY + 42 + 12 * 3
            LO_Graph.DrawString("INCLUDES THE 12TH OF THE MONTH. IF NONE, ENTER -0-", LO_CompanyInfo, BrushBlack, PageX, PageY)


            PageX = DeltaX + 477
            PageY = DeltaY + 92
            LO_Graph.DrawLine(LO_DottedPenGray, PageX, PageY, PageX + 337, PageY)

            LO_CompanyInfo.Dispose()
            LO_CompanyInfo = New Font("Arial", 7, FontStyle.Bold)
            PageX = DeltaX + 482
            PageY = DeltaY + 94
            ' Month headings sit at x 482, 600 and 704. The 56-tall dividers at 588 and 695 (477 +
            ' 111 and 477 + 218) separate them.
            LO_Graph.DrawString("1ST", LO_CompanyInfo, BrushBlack, PageX, PageY)
            PageX = DeltaX + 482
            PageY = DeltaY + 94 + 11
            LO_Graph.DrawString("MONTH-", LO_CompanyInfo, BrushBlack, PageX, PageY)

            PageX = DeltaX + 477 + 111
            PageY = DeltaY + 92
            LO_Graph.DrawLine(LO_DottedPenGray, PageX, PageY, PageX, PageY + 56)

            PageX = DeltaX + 600
            PageY = DeltaY + 94
            LO_Graph.DrawString("2ND", LO_CompanyInfo, BrushBlack, PageX, PageY)
            PageX = DeltaX + 600
            PageY = DeltaY + 94 + 11
            LO_Graph.DrawString("MONTH-", LO_CompanyInfo, BrushBlack, PageX, PageY)
            PageX = DeltaX + 477 + 218
            PageY = DeltaY + 92
            LO_Graph.DrawLine(LO_DottedPenGray, PageX, PageY, PageX, PageY + 56)
            PageX = DeltaX + 704
            PageY = DeltaY + 94
            LO_Graph.DrawString("3RD", LO_CompanyInfo, BrushBlack, PageX, PageY)
            PageX = DeltaX + 704
            PageY = DeltaY + 94 + 11
            LO_Graph.DrawString("MONTH-", LO_CompanyInfo, BrushBlack, PageX, PageY)


            PageX = DeltaX + 477
            PageY = DeltaY + 92 + 25
            LO_Graph.DrawLine(LO_DottedPenGray, PageX, PageY, PageX + 337, PageY)

            PageX = DeltaX + 477
            PageY = DeltaY + 92 + 56
            ' The line at y 148 (92 + 56) closes the month band. The dollars and cents dividers
            ' hang from it.
            LO_Graph.DrawLine(LO_DottedPenGray, PageX, PageY, PageX + 337, PageY)
            PageX = DeltaX + 477 + 229
            PageY = DeltaY + 92 + 56
            ' Two vertical dividers at 706 and 774 run 418 down from y 148. They split every
            ' amount row into the dollars and cents columns labelled just below in 4-point text.
            LO_Graph.DrawLine(LO_DottedPenGray, PageX, PageY, PageX, PageY + 418)
            PageX = DeltaX + 477 + 297
            PageY = DeltaY + 92 + 56
            LO_Graph.DrawLine(LO_DottedPenGray, PageX, PageY, PageX, PageY + 418)

            LO_CompanyInfo.Dispose()
            LO_CompanyInfo = New Font("Arial", 4, FontStyle.Regular)
            PageX = DeltaX + 477 + 246
            PageY = DeltaY + 92 + 62
            LO_Graph.DrawString("DOLLARS", LO_CompanyInfo, BrushBlack, PageX, PageY)
            PageX = DeltaX + 477 + 306
            PageY = DeltaY + 92 + 62
            LO_Graph.DrawString("CENTS", LO_CompanyInfo, BrushBlack, PageX, PageY)


            LO_CompanyInfo.Dispose()
            LO_CompanyInfo = New Font("Arial", 7, FontStyle.Regular)
            LD_String = "9."
            ' Item numbers are right-aligned to x 498 by subtracting their measured width. A label
            ' measuring 12 units starts at 486, so 9. and the wider 10. to 18. all end on the same
            ' edge, while their captions start at 500.
            PageX = DeltaX + 498 - LO_Graph.MeasureString(LD_String, LO_CompanyInfo).Width
            PageY = DeltaY + 92 + 62
            LO_Graph.DrawString(LD_String, LO_CompanyInfo, BrushBlack, PageX, PageY)
            PageX = DeltaX + 500
            PageY = DeltaY + 92 + 62
            LO_Graph.DrawString("TOTAL COVERED WAGE", LO_CompanyInfo, BrushBlack, PageX, PageY)
            PageX = DeltaX + 500
            PageY = DeltaY + 92 + 75
            LO_Graph.DrawString("Must agree with total wages on", LO_CompanyInfo, BrushBlack, PageX, PageY)
            PageX = DeltaX + 500
            PageY = DeltaY + 92 + 88
            LO_Graph.DrawString("Wage Report", LO_CompanyInfo, BrushBlack, PageX, PageY)

            PageX = DeltaX + 477
            PageY = DeltaY + 92 + 103
            ' Horizontal dividers at y 195, 233, 286, 314, 353, 400, 463, 503 and 531 (92 plus
            ' each offset) separate items 9 to 18.
            LO_Graph.DrawLine(LO_DottedPenGray, PageX, PageY, PageX + 337, PageY)

            LD_String = "10."
            PageX = DeltaX + 498 - LO_Graph.MeasureString(LD_String, LO_CompanyInfo).Width
            PageY = DeltaY + 92 + 111
            LO_Graph.DrawString(LD_String, LO_CompanyInfo, BrushBlack, PageX, PageY)

            PageX = DeltaX + 500
            PageY = DeltaY + 92 + 111
            LO_Graph.DrawString("LESS EXCLUSIONS FOR WAGES", LO_CompanyInfo, BrushBlack, PageX, PageY)

            ' UI_Wagebase is converted with CDec and formatted as $#,##0, so 14000 gives OVER
            ' $14,000. Parsing and digit grouping follow the current culture. A missing node
            ' throws NullReferenceException, and non-numeric text throws InvalidCastException.
            LD_String = "OVER " & Format(CDec(PrArgs.RpXML.SelectSingleNode("//UIData/UI_Wagebase").InnerText), "$#,##0")
            PageX = DeltaX + 500
            PageY = DeltaY + 92 + 111 + 13
            LO_Graph.DrawString(LD_String, LO_CompanyInfo, BrushBlack, PageX, PageY)

            PageX = DeltaX + 477
            PageY = DeltaY + 92 + 141
            LO_Graph.DrawLine(LO_DottedPenGray, PageX, PageY, PageX + 337, PageY)

            LD_String = "11."
            PageX = DeltaX + 498 - LO_Graph.MeasureString(LD_String, LO_CompanyInfo).Width
            PageY = DeltaY + 92 + 141 + 8
            LO_Graph.DrawString(LD_String, LO_CompanyInfo, BrushBlack, PageX, PageY)

            PageX = DeltaX + 500
            PageY = DeltaY + 92 + 141 + 8
            LO_Graph.DrawString("DEFINED (TAXABLE) PAYROLL", LO_CompanyInfo, BrushBlack, PageX, PageY)
            PageX = DeltaX + 500
            PageY = DeltaY + 92 + 141 + 8 + 13
            LO_Graph.DrawString("Item 9 minus Item 10", LO_CompanyInfo, BrushBlack, PageX, PageY)

            LO_CompanyInfo.Dispose()
            LO_CompanyInfo = New Font("Arial", 7, FontStyle.Bold)
            PageX = DeltaX + 500
            PageY = DeltaY + 92 + 141 + 8 + 13 * 2
            LO_Graph.DrawString("THIS LINE MUST BE COMPLETED", LO_CompanyInfo, BrushBlack, PageX, PageY)

            PageX = DeltaX + 477
            PageY = DeltaY + 92 + 194
            LO_Graph.DrawLine(LO_DottedPenGray, PageX, PageY, PageX + 337, PageY)

            LO_CompanyInfo.Dispose()
            LO_CompanyInfo = New Font("Arial", 7, FontStyle.Regular)
            LD_String = "12."
            PageX = DeltaX + 498 - LO_Graph.MeasureString(LD_String, LO_CompanyInfo).Width
            PageY = DeltaY + 92 + 202
            LO_Graph.DrawString(LD_String, LO_CompanyInfo, BrushBlack, PageX, PageY)

            PageX = DeltaX + 500
            PageY = DeltaY + 92 + 202
            LO_Graph.DrawString("Multiply Item 11 by:", LO_CompanyInfo, BrushBlack, PageX, PageY)

            PageX = DeltaX + 477
            PageY = DeltaY + 92 + 222
            LO_Graph.DrawLine(LO_DottedPenGray, PageX, PageY, PageX + 337, PageY)

            LD_String = "13."
            PageX = DeltaX + 498 - LO_Graph.MeasureString(LD_String, LO_CompanyInfo).Width
            PageY = DeltaY + 92 + 228
            LO_Graph.DrawString(LD_String, LO_CompanyInfo, BrushBlack, PageX, PageY)

            PageX = DeltaX + 500
            PageY = DeltaY + 92 + 228
            LO_Graph.DrawString("TAX DUE", LO_CompanyInfo, BrushBlack, PageX, PageY)

            PageX = DeltaX + 477
            PageY = DeltaY + 92 + 261
            LO_Graph.DrawLine(LO_DottedPenGray, PageX, PageY, PageX + 337, PageY)

            LD_String = "14."
            PageX = DeltaX + 498 - LO_Graph.MeasureString(LD_String, LO_CompanyInfo).Width
            PageY = DeltaY + 92 + 267
            LO_Graph.DrawString(LD_String, LO_CompanyInfo, BrushBlack, PageX, PageY)

            PageX = DeltaX + 500
            PageY = DeltaY + 92 + 267
            LO_Graph.DrawString("IF FILED AFTER DUE DATE, ADD", LO_CompanyInfo, BrushBlack, PageX, PageY)
            PageX = DeltaX + 500
            PageY = DeltaY + 92 + 267 + 13
            LO_Graph.DrawString("INTEREST OF 1% PER MONTH OF", LO_CompanyInfo, BrushBlack, PageX, PageY)
            PageX = DeltaX + 500
            PageY = DeltaY + 92 + 267 + 26
            LO_Graph.DrawString("ITEM 13, above.", LO_CompanyInfo, BrushBlack, PageX, PageY)

            PageX = DeltaX + 477
            PageY = DeltaY + 92 + 308
            LO_Graph.DrawLine(LO_DottedPenGray, PageX, PageY, PageX + 337, PageY)

            LD_String = "15."
            PageX = DeltaX + 498 - LO_Graph.MeasureString(LD_String, LO_CompanyInfo).Width
            PageY = DeltaY + 92 + 308 + 8
            LO_Graph.DrawString(LD_String, LO_CompanyInfo, BrushBlack, PageX, PageY)

            PageX = DeltaX + 500
            PageY = DeltaY + 92 + 316
            LO_Graph.DrawString("IF WAGE Report, (Form UC-7823)", LO_CompanyInfo, BrushBlack, PageX, PageY)
            PageX = DeltaX + 500
            PageY = DeltaY + 92 + 316 + 13
            LO_Graph.DrawString("FILED AFTER DUE DATE, ADD $50.00", LO_CompanyInfo, BrushBlack, PageX, PageY)
            PageX = DeltaX + 500
            PageY = DeltaY + 92 + 316 + 13 * 2
            LO_Graph.DrawString("LATE FILING FEE (See reverse side)", LO_CompanyInfo, BrushBlack, PageX, PageY)

            PageX = DeltaX + 477
            PageY = DeltaY + 92 + 371
            LO_Graph.DrawLine(LO_DottedPenGray, PageX, PageY, PageX + 337, PageY)

            LD_String = "16."
            PageX = DeltaX + 498 - LO_Graph.MeasureString(LD_String, LO_CompanyInfo).Width
            PageY = DeltaY + 92 + 377
            LO_Graph.DrawString(LD_String, LO_CompanyInfo, BrushBlack, PageX, PageY)

            PageX = DeltaX + 500
            PageY = DeltaY + 92 + 377
            LO_Graph.DrawString("LESS ELECTRONIC FUND", LO_CompanyInfo, BrushBlack, PageX, PageY)
            PageX = DeltaX + 500
            PageY = DeltaY + 92 + 377 + 13
            LO_Graph.DrawString("TRANSFER (EFT) PAYMENT", LO_CompanyInfo, BrushBlack, PageX, PageY)

            PageX = DeltaX + 477
            PageY = DeltaY + 92 + 411
            LO_Graph.DrawLine(LO_DottedPenGray, PageX, PageY, PageX + 337, PageY)

            LO_CompanyInfo.Dispose()
            ' From item 17 the numbers and captions are bold, which also widens the measured width
            ' used for right alignment.
            LO_CompanyInfo = New Font("Arial", 7, FontStyle.Bold)
            LD_String = "17."
            PageX = DeltaX + 498 - LO_Graph.MeasureString(LD_String, LO_CompanyInfo).Width
            PageY = DeltaY + 92 + 417
            LO_Graph.DrawString(LD_String, LO_CompanyInfo, BrushBlack, PageX, PageY)

            PageX = DeltaX + 500
            PageY = DeltaY + 92 + 417
            LO_Graph.DrawString("LESS CREDIT AVAILABLE as of", LO_CompanyInfo, BrushBlack, PageX, PageY)

            PageX = DeltaX + 477
            PageY = DeltaY + 92 + 439
            LO_Graph.DrawLine(LO_DottedPenGray, PageX, PageY, PageX + 337, PageY)

            LD_String = "18."
            PageX = DeltaX + 498 - LO_Graph.MeasureString(LD_String, LO_CompanyInfo).Width
            ' 478 - 31 works out to 447, the same Y as the TOTAL AMOUNT ENCLOSED caption beside
            ' it.
            PageY = DeltaY + 92 + 478 - 31
            LO_Graph.DrawString(LD_String, LO_CompanyInfo, BrushBlack, PageX, PageY)

            PageX = DeltaX + 500
            PageY = DeltaY + 92 + 447
            LO_Graph.DrawString("TOTAL AMOUNT ENCLOSED", LO_CompanyInfo, BrushBlack, PageX, PageY)
            PageX = DeltaX + 500
            PageY = DeltaY + 92 + 447 + 13
            LO_Graph.DrawString("WITH THIS REPORT", LO_CompanyInfo, BrushBlack, PageX, PageY)

            LO_CompanyInfo.Dispose()
            LO_CompanyInfo = New Font("Arial", 5, FontStyle.Regular)
            PageX = DeltaX + 479
            PageY = DeltaY + 92 + 478
            LO_Graph.DrawString("RETURN THIS FORM AND ANY PAYMENT DUE.", LO_CompanyInfo, BrushBlack, PageX, PageY)
            PageX = DeltaX + 479
            PageY = DeltaY + 92 + 478 + 9
            LO_Graph.DrawString("MAKE CHECK OR MONEY ORDER PAYABLE TO: DIVISION OF UNEMPLOYMENT", LO_CompanyInfo, BrushBlack, PageX, PageY)
            PageX = DeltaX + 479
            PageY = DeltaY + 92 + 493 + 8
            LO_Graph.DrawString("INSURANCE. FOR INFORMATION CALL", LO_CompanyInfo, BrushBlack, PageX, PageY)
            LO_CompanyInfo.Dispose()
            LO_CompanyInfo = New Font("Arial", 7, FontStyle.Bold)
            PageX = DeltaX + 479 + 136
            PageY = DeltaY + 92 + 477 + 7 * 3
            LO_Graph.DrawString("(608) 261-6700.", LO_CompanyInfo, BrushBlack, PageX, PageY)

            PageX = DeltaX + 475
            PageY = DeltaY + 27 + 538 + 2
            ' Short dashed black verticals extend the column edges at x 475 and 812 by 37 units.
            ' They start at y 567, just below the dotted outline that ends at 566.5.
            LO_Graph.DrawLine(LO_DottedPen, PageX, PageY, PageX, PageY + 37)
            PageX = DeltaX + (475 + 337)
            PageY = DeltaY + 27 + 538 + 2
            LO_Graph.DrawLine(LO_DottedPen, PageX, PageY, PageX, PageY + 37)

            PageX = DeltaX + 59
            PageY = DeltaY + 92 + 512
            ' Certification strip: a dashed box 753 wide and 38 tall at (59, 604). Light-gray
            ' dividers at x 198, 422 and 647 split it into statement, signature, title and date
            ' cells.
            LO_Graph.DrawRectangle(LO_DottedPen, PageX, PageY, 753, 38)
            LO_CompanyInfo.Dispose()
            LO_CompanyInfo = New Font("Arial", 7, FontStyle.Regular)
            PageX = DeltaX + 59
            PageY = DeltaY + 92 + 516
            LO_Graph.DrawString("19.", LO_CompanyInfo, BrushBlack, PageX, PageY)
            PageX = DeltaX + 75
            PageY = DeltaY + 92 + 516
            LO_Graph.DrawString("I CERTIFY THE TAX AND", LO_CompanyInfo, BrushBlack, PageX, PageY)
            PageX = DeltaX + 75
            PageY = DeltaY + 92 + 516 + 11
            LO_Graph.DrawString("WAGE REPORTS ARE", LO_CompanyInfo, BrushBlack, PageX, PageY)
            PageX = DeltaX + 75
            PageY = DeltaY + 92 + 516 + 11 * 2
            LO_Graph.DrawString("CORRECT.", LO_CompanyInfo, BrushBlack, PageX, PageY)
            PageX = DeltaX + 198
            PageY = DeltaY + 92 + 512
            LO_Graph.DrawLine(LO_DottedPenGray, PageX, PageY, PageX, PageY + 38)
            PageX = DeltaX + 198 + 12
            PageY = DeltaY + 92 + 516
            LO_Graph.DrawString("SIGNATURE", LO_CompanyInfo, BrushBlack, PageX, PageY)

            PageX = DeltaX + 422
            PageY = DeltaY + 92 + 512
            LO_Graph.DrawLine(LO_DottedPenGray, PageX, PageY, PageX, PageY + 38)
            PageX = DeltaX + 422 + 12
            PageY = DeltaY + 92 + 516
            LO_Graph.DrawString("TITLE", LO_CompanyInfo, BrushBlack, PageX, PageY)

            PageX = DeltaX + 647
            PageY = DeltaY + 92 + 512
            LO_Graph.DrawLine(LO_DottedPenGray, PageX, PageY, PageX, PageY + 38)
            PageX = DeltaX + 659
            PageY = DeltaY + 92 + 516
            LO_Graph.DrawString("DATE", LO_CompanyInfo, BrushBlack, PageX, PageY)

            LO_CompanyInfo.Dispose()
            LO_CompanyInfo = New Font("Arial", 10, FontStyle.Regular)
            ' The general information section starts at y 651 (92 + 559). The solid rule after its
            ' heading runs 571 units from x 249.
            PageX = DeltaX + 60
            PageY = DeltaY + 92 + 559
            LO_Graph.DrawString("GENERAL INFORMATION", LO_CompanyInfo, BrushBlack, PageX, PageY)
            PageX = DeltaX + 249
            PageY = DeltaY + 92 + 572
            LO_Graph.DrawLine(LO_SolidPen, PageX, PageY, PageX + 571, PageY)

            LO_CompanyInfo.Dispose()
            LO_CompanyInfo = New Font("Arial", 8, FontStyle.Regular)
            ' No wrapping is applied. Long sentences are split by hand across separate DrawString
            ' calls at fixed Y values, so changed wording has to be checked against the page
            ' width.
            LD_String = "This report is required from all employers covered under Wisconsin's Unemployment Insurance (UI) Law. A completed Quarterly Wage Report (on"
            PageX = DeltaX + 60
            PageY = DeltaY + 92 + 587
            LO_Graph.DrawString(LD_String, LO_CompanyInfo, BrushBlack, PageX, PageY)
            LD_String = "paper or magnetic/electronic media) must be submitted in addition to this report."
            PageX = DeltaX + 60
            PageY = DeltaY + 92 + 601
            LO_Graph.DrawString(LD_String, LO_CompanyInfo, BrushBlack, PageX, PageY)
            LD_String = "Two mailing addresses have been provided. If submitting the report WITH a check or money order or if payment was made by EFT for taxes due,"
            PageX = DeltaX + 60
            PageY = DeltaY + 92 + 623
            LO_Graph.DrawString(LD_String, LO_CompanyInfo, BrushBlack, PageX, PageY)
            PageX = DeltaX + 60
            PageY = DeltaY + 92 + 636
            LO_Graph.DrawString("mail to:", LO_CompanyInfo, BrushBlack, PageX, PageY)

            'Address 1
            PageX = DeltaX + 60
            ' Address lines step 12 units apart. Each block starts with a lead-in sentence about
            ' 25 units above its first line.
            PageY = DeltaY + 92 + 662
            LO_Graph.DrawString("Department of Workforce Development", LO_CompanyInfo, BrushBlack, PageX, PageY)
            PageX = DeltaX + 60
            PageY = DeltaY + 92 + 674
            LO_Graph.DrawString("Division of Unemployment Insurance", LO_CompanyInfo, BrushBlack, PageX, PageY)
            PageX = DeltaX + 60
            PageY = DeltaY + 92 + 686
            LO_Graph.DrawString("P.O. Box 78960", LO_CompanyInfo, BrushBlack, PageX, PageY)
            PageX = DeltaX + 60
            PageY = DeltaY + 92 + 698
            LO_Graph.DrawString("Milwaukee, Wisconsin 53278-0960", LO_CompanyInfo, BrushBlack, PageX, PageY)

            'Address 2
            LD_String = "For reimbursable employer reports and reports WITHOUT payment, mail to:"
            PageX = DeltaX + 60
            PageY = DeltaY + 92 + 721
            LO_Graph.DrawString(LD_String, LO_CompanyInfo, BrushBlack, PageX, PageY)
            PageX = DeltaX + 60
            PageY = DeltaY + 92 + 748
            LO_Graph.DrawString("Department of Workforce Development", LO_CompanyInfo, BrushBlack, PageX, PageY)
            PageX = DeltaX + 60
            PageY = DeltaY + 92 + 760
            LO_Graph.DrawString("Division of Unemployment Insurance", LO_CompanyInfo, BrushBlack, PageX, PageY)
            PageX = DeltaX + 60
            PageY = DeltaY + 92 + 772
            LO_Graph.DrawString("P.O. Box 7945", LO_CompanyInfo, BrushBlack, PageX, PageY)
            PageX = DeltaX + 60
            PageY = DeltaY + 92 + 784
            LO_Graph.DrawString("Madison, Wisconsin 53707-7945", LO_CompanyInfo, BrushBlack, PageX, PageY)

            'Address 3
            LD_String = "Send Wage Reporting magnetic media to:"
            PageX = DeltaX + 60
            PageY = DeltaY + 92 + 806
            LO_Graph.DrawString(LD_String, LO_CompanyInfo, BrushBlack, PageX, PageY)
            PageX = DeltaX + 60
            PageY = DeltaY + 92 + 831
            LO_Graph.DrawString("Wage Reporting", LO_CompanyInfo, BrushBlack, PageX, PageY)
            PageX = DeltaX + 60
            PageY = DeltaY + 92 + 843
            LO_Graph.DrawString("P.O. Box 7962", LO_CompanyInfo, BrushBlack, PageX, PageY)
            PageX = DeltaX + 60
            PageY = DeltaY + 92 + 855
            LO_Graph.DrawString("Madison, Wisconsin 53707-7962", LO_CompanyInfo, BrushBlack, PageX, PageY)

            LD_String = "Do not make any adjustment for prior calendar quarters on this report. Request an adjustment form from the Division of Unemployment Insurance,"
            PageX = DeltaX + 60
            PageY = DeltaY + 92 + 881
            LO_Graph.DrawString(LD_String, LO_CompanyInfo, BrushBlack, PageX, PageY)
            LD_String = "Employer Service Team, P.O. Box 7942, Madison, Wisconsin 53707 or telephone (608) 261-6700."
            PageX = DeltaX + 60
            PageY = DeltaY + 92 + 893
            LO_Graph.DrawString(LD_String, LO_CompanyInfo, BrushBlack, PageX, PageY)

            LO_CompanyInfo.Dispose()
            LO_CompanyInfo = New Font("Arial", 8, FontStyle.Bold)
            PageX = DeltaX + 60
            PageY = DeltaY + 92 + 905
            LO_Graph.DrawString("INSTRUCTIONS ON THE REVERSE SIDE.", LO_CompanyInfo, BrushBlack, PageX, PageY)

            LO_CompanyInfo.Dispose()
            LO_CompanyInfo = New Font("Arial", 5, FontStyle.Regular)
            PageX = DeltaX + 166
            PageY = DeltaY + 92 + 967
            LO_Graph.DrawString("UCT-101 (R. 03/07/2007)", LO_CompanyInfo, BrushBlack, PageX, PageY)

            PageX = DeltaX + 26
            PageY = DeltaY + 92 + 929
            ' Bottom-left copy of the corner mark. The vertical runs from y 1021 (92 + 929) to
            ' 1060, and the 44-long horizontal sits at y 1059 (92 + 967).
            LO_Graph.DrawLine(LO_SolidPenGray, PageX, PageY, PageX, PageY + 39)
            PageX = DeltaX + 26
            PageY = DeltaY + 92 + 967
            LO_Graph.DrawLine(LO_SolidPenGray, PageX, PageY, PageX + 44, PageY)
            LO_CompanyInfo.Dispose()
            LO_CompanyInfo = New Font(PrArgs.FontFamily_OCRA, 11, FontStyle.Regular)
            PageX = DeltaX + 26 + 68
            PageY = DeltaY + 92 + 922
            LO_Graph.DrawString("03", LO_CompanyInfo, BrushBlack, PageX, PageY)
            ' Releases the block's last font. LO_CompanyInfo is local to this If, so nothing later
            ' uses it.
            LO_CompanyInfo.Dispose()

        End If

        ' Header data layer, placed on TX_DeltaX1/TX_DeltaY1. Each SelectSingleNode below must
        ' find its element, or reading InnerText throws a NullReferenceException.
        If PrArgs.IsDisplayed Or LD_PrintSecondaryPage Then
            LD_String = PrArgs.RpXML.SelectSingleNode("//Company/StateAccountUI").InnerText
            PageX = TX_DeltaX1 + 53
            PageY = TX_DeltaY1 + 105
            LO_Graph.DrawString(LD_String, LO_BasicFont, BrushBlack, PageX, PageY)

            LD_String = PrArgs.RpXML.SelectSingleNode("//ReportPeriod/Quarter").InnerText
            PageX = TX_DeltaX1 + 238
            PageY = TX_DeltaY1 + 105
            LO_Graph.DrawString(LD_String, LO_BasicFont, BrushBlack, PageX, PageY)

            LD_String = PrArgs.RpXML.SelectSingleNode("//ReportPeriod/Year").InnerText
            PageX = TX_DeltaX1 + 320
            PageY = TX_DeltaY1 + 105
            ' Substring(2, 2) keeps the third and fourth characters, so a four-digit year prints
            ' as its last two digits. A Year shorter than four characters throws
            ' ArgumentOutOfRangeException.
            LO_Graph.DrawString(LD_String.Substring(2, 2), LO_BasicFont, BrushBlack, PageX, PageY)

            ' CDate parses DateDue with the current culture's rules, and the format gives
            ' abbreviated month name, two-digit day and four-digit year. Text that cannot be
            ' parsed throws InvalidCastException.
            LD_String = Format(CDate(PrArgs.RpXML.SelectSingleNode("//ReportPeriod/DateDue").InnerText), "MMM dd, yyyy")
            PageX = TX_DeltaX1 + 53
            PageY = TX_DeltaY1 + 237
            LO_Graph.DrawString(LD_String, LO_BasicFont, BrushBlack, PageX, PageY)

            LD_String = PrArgs.RpXML.SelectSingleNode("//Company/StateAccountUI_2").InnerText
            PageX = TX_DeltaX1 + 237
            PageY = TX_DeltaY1 + 233
            LO_Graph.DrawString(LD_String, LO_BasicFont, BrushBlack, PageX, PageY)

            LD_String = PrArgs.RpXML.SelectSingleNode("//Company/FEIN").InnerText
            PageX = TX_DeltaX1 + 53
            PageY = TX_DeltaY1 + 289
            LO_Graph.DrawString(LD_String, LO_BasicFont, BrushBlack, PageX, PageY)

            LD_String = PrArgs.RpXML.SelectSingleNode("//Company/Telephone").InnerText
            PageX = TX_DeltaX1 + 237
            PageY = TX_DeltaY1 + 286
            LO_Graph.DrawString(LD_String, LO_BasicFont, BrushBlack, PageX, PageY)

            LD_String = PrArgs.RpXML.SelectSingleNode("//Company/Name").InnerText
            PageX = TX_DeltaX1 + 53
            PageY = TX_DeltaY1 + 390
            LO_Graph.DrawString(LD_String, LO_BasicFont, BrushBlack, PageX, PageY)


            ' cPrAddress is built from the Company element, and its Lines array supplies the
            ' address lines. For an empty array GetUpperBound(0) is -1, so the loop draws nothing.
            Dim LO_Address As New cPrAddress(PrArgs.RpXML.SelectSingleNode("//Company"))
            For LI_Counter As Integer = 0 To LO_Address.Lines.GetUpperBound(0)
                ' Each address line is upper-cased and passed through ReduceDataToFitSize with width
                ' 280 before drawing.
                LD_String = ReduceDataToFitSize(LO_Address.Lines(LI_Counter).ToUpper, 280, DefaultFont)
                PageX = TX_DeltaX1 + 53
                ' Lines stack one CharHeight apart below the company name at +390. Index 0 lands
                ' at 390 + CharHeight and index 1 at 390 + 2 x CharHeight.
                PageY = TX_DeltaY1 + 390 + CharHeight * (LI_Counter + 1)
                LO_Graph.DrawString(LD_String, LO_BasicFont, BrushBlack, PageX, PageY)
            Next

            ' UI_Rate is divided by 100 before printing, so 3.25 prints as 0.0325 with the current
            ' culture's decimal separator. The result is right-aligned to end at x 774.
            LD_String = CStr(CDec(PrArgs.RpXML.SelectSingleNode("//UIData/UI_Rate").InnerText) / 100)
            PageX = TX_DeltaX1 + 774 - LO_Graph.MeasureString(LD_String, LO_BasicFont).Width
            PageY = TX_DeltaY1 + 292
            LO_Graph.DrawString(LD_String, LO_BasicFont, BrushBlack, PageX, PageY)


        End If

        ' Figures layer: the three monthly employee counts and the item 9 to 18 amounts.
        If PrArgs.IsDisplayed Or LD_PrintListPage Then
            ' Encabezado de las filas
            Dim LO_StartDate As Date = PrArgs.RpXML.SelectSingleNode("//ReportPeriod/DateStart").InnerText

            LD_String = Format(LO_StartDate, "MMM").ToUpper
            PageX = TX_DeltaX1 + 545
            PageY = TX_DeltaY1 + 97
            LO_Graph.DrawString(LD_String, LO_BasicFont, BrushBlack, PageX, PageY)

            LD_String = PrArgs.RpXML.SelectSingleNode("//EmployeeCount/Month1").InnerText
            ' Each count starts 20 units left of its month heading: 525 under 545, 632 under 652
            ' and 749 under 769. The +20 - 20 in the later two cancel.
            PageX = TX_DeltaX1 + 545 - 20
            PageY = TX_DeltaY1 + 97 + 28
            LO_Graph.DrawString(LD_String, LO_BasicFont, BrushBlack, PageX, PageY)


            LD_String = Format(LO_StartDate.AddMonths(1), "MMM").ToUpper
            PageX = TX_DeltaX1 + 652
            PageY = TX_DeltaY1 + 97
            LO_Graph.DrawString(LD_String, LO_BasicFont, BrushBlack, PageX, PageY)

            LD_String = PrArgs.RpXML.SelectSingleNode("//EmployeeCount/Month2").InnerText
            PageX = TX_DeltaX1 + 632 + 20 - 20
            PageY = TX_DeltaY1 + 97 + 28
            LO_Graph.DrawString(LD_String, LO_BasicFont, BrushBlack, PageX, PageY)

            LD_String = Format(LO_StartDate.AddMonths(2), "MMM").ToUpper
            PageX = TX_DeltaX1 + 769
            PageY = TX_DeltaY1 + 97
            LO_Graph.DrawString(LD_String, LO_BasicFont, BrushBlack, PageX, PageY)

            LD_String = PrArgs.RpXML.SelectSingleNode("//EmployeeCount/Month3").InnerText
            PageX = TX_DeltaX1 + 749 + 20 - 20
            PageY = TX_DeltaY1 + 97 + 28
            LO_Graph.DrawString(LD_String, LO_BasicFont, BrushBlack, PageX, PageY)

            ' Amounts are printed exactly as stored in the XML text, with no reformatting. Each
            ' one is right-aligned to end at x 804 by subtracting its measured width in the OCR
            ' font.
            LD_String = PrArgs.RpXML.SelectSingleNode("//UIData/UI_SubjectWages").InnerText
            PageX = TX_DeltaX1 + 804 - LO_Graph.MeasureString(LD_String, LO_BasicFont).Width
            PageY = TX_DeltaY1 + 97 + 79
            LO_Graph.DrawString(LD_String, LO_BasicFont, BrushBlack, PageX, PageY)

            LD_String = PrArgs.RpXML.SelectSingleNode("//UIData/UI_ExcessWages").InnerText
            PageX = TX_DeltaX1 + 804 - LO_Graph.MeasureString(LD_String, LO_BasicFont).Width
            PageY = TX_DeltaY1 + 97 + 117
            LO_Graph.DrawString(LD_String, LO_BasicFont, BrushBlack, PageX, PageY)

            LD_String = PrArgs.RpXML.SelectSingleNode("//UIData/UI_TaxableWages").InnerText
            PageX = TX_DeltaX1 + 804 - LO_Graph.MeasureString(LD_String, LO_BasicFont).Width
            PageY = TX_DeltaY1 + 97 + 170
            LO_Graph.DrawString(LD_String, LO_BasicFont, BrushBlack, PageX, PageY)

            LD_String = PrArgs.RpXML.SelectSingleNode("//UIData/UI_TaxDue").InnerText
            PageX = TX_DeltaX1 + 804 - LO_Graph.MeasureString(LD_String, LO_BasicFont).Width
            ' The vertical offsets from 79 to 450 place one amount in each item row, in the order
            ' subject wages, excess wages, taxable wages, tax due, interest, penalty, EFT payment,
            ' credit and amount enclosed.
            PageY = TX_DeltaY1 + 97 + 237
            LO_Graph.DrawString(LD_String, LO_BasicFont, BrushBlack, PageX, PageY)

            LD_String = PrArgs.RpXML.SelectSingleNode("//UIData/UI_Interest").InnerText
            PageX = TX_DeltaX1 + 804 - LO_Graph.MeasureString(LD_String, LO_BasicFont).Width
            PageY = TX_DeltaY1 + 97 + 284
            LO_Graph.DrawString(LD_String, LO_BasicFont, BrushBlack, PageX, PageY)

            LD_String = PrArgs.RpXML.SelectSingleNode("//UIData/UI_Penalty").InnerText
            PageX = TX_DeltaX1 + 804 - LO_Graph.MeasureString(LD_String, LO_BasicFont).Width
            PageY = TX_DeltaY1 + 97 + 347
            LO_Graph.DrawString(LD_String, LO_BasicFont, BrushBlack, PageX, PageY)

            LD_String = PrArgs.RpXML.SelectSingleNode("//UIData/UI_EFTPayment").InnerText
            PageX = TX_DeltaX1 + 804 - LO_Graph.MeasureString(LD_String, LO_BasicFont).Width
            PageY = TX_DeltaY1 + 97 + 387
            LO_Graph.DrawString(LD_String, LO_BasicFont, BrushBlack, PageX, PageY)

            LD_String = PrArgs.RpXML.SelectSingleNode("//UIData/UI_Credit").InnerText
            PageX = TX_DeltaX1 + 804 - LO_Graph.MeasureString(LD_String, LO_BasicFont).Width
            PageY = TX_DeltaY1 + 97 + 415
            LO_Graph.DrawString(LD_String, LO_BasicFont, BrushBlack, PageX, PageY)

            LD_String = PrArgs.RpXML.SelectSingleNode("//UIData/UI_Enclosed").InnerText
            PageX = TX_DeltaX1 + 804 - LO_Graph.MeasureString(LD_String, LO_BasicFont).Width
            PageY = TX_DeltaY1 + 97 + 450
            LO_Graph.DrawString(LD_String, LO_BasicFont, BrushBlack, PageX, PageY)

            LD_String = PrArgs.RpXML.SelectSingleNode("//Preparer/Title").InnerText
            PageX = TX_DeltaX1 + 434
            PageY = TX_DeltaY1 + 621
            ' The title is passed through ReduceDataToFitSize with width 206 measured in the OCR font,
            ' between the TITLE and DATE dividers (422 to 647 on the form layer).
            LO_Graph.DrawString(ReduceDataToFitSize(LD_String, 206, LO_BasicFont), LO_BasicFont, BrushBlack, PageX, PageY)

        End If

        ' Clearing LO_Graph only drops the local reference. The Graphics stays with PrArgs and is
        ' not disposed here, unlike the pens and font this method created.
        LO_Graph = Nothing
        LO_DottedPen.Dispose()
        LO_DottedPenGray.Dispose()
        LO_SolidPen.Dispose()
        LO_SolidPenGray.Dispose()
        LO_BasicFont.Dispose()
    End Sub

    ''' <summary>
    ''' Imprime la Segunda Página del reporte. En este caso, la lista de empleados por página
    ''' </summary>
    Friend Sub PrintSecondaryPage(ByVal au_XmlNode As XmlNode)
        Dim LD_String As String = ""

        ' Applies the same 24 and 16 shift as PrintPrimaryPage to both offset pairs, again written
        ' back to the inherited values.
        DeltaX = DeltaX - 24
        DeltaY = DeltaY - 16

        TX_DeltaX1 = TX_DeltaX1 - 24
        TX_DeltaY1 = TX_DeltaY1 - 16

        ' Only the OCR font is needed, because the list page draws no artwork and so creates no
        ' pens.
        Dim LO_BasicFont As New Font(PrArgs.FontFamily_OCRA, 10, FontStyle.Regular)

        Dim PageX, PageY As Single

        Dim LO_Graph As Graphics = PrArgs.Graphics

        ' Si no hay datos que imprimir, salir
        If Page_Information_Available = False Then
            ' Same no-data path as the primary page; here only the font needs disposing before the
            ' exit.
            PageY = Header("", "", "None")
            PageX = TX_DeltaX1
            NoPermission(PageX, PageY)

            LO_BasicFont.Dispose()
            Exit Sub
        End If

        ' Header layer of the list page. Values go through showText with a last argument of 10, at
        ' positions different from the primary page, and the company name is upper-cased here but
        ' not there.
        If PrArgs.IsDisplayed Or LD_PrintSecondaryPage Then
            LD_String = PrArgs.RpXML.SelectSingleNode("//Company/StateAccountUI").InnerText
            PageX = TX_DeltaX1 + 47
            PageY = TX_DeltaY1 + 86
            showText(LO_BasicFont, BrushBlack, LD_String, PageX, PageY, 10)

            LD_String = PrArgs.RpXML.SelectSingleNode("//ReportPeriod/Quarter").InnerText
            PageX = TX_DeltaX1 + 219
            PageY = TX_DeltaY1 + 86
            showText(LO_BasicFont, BrushBlack, LD_String, PageX, PageY, 10)

            LD_String = PrArgs.RpXML.SelectSingleNode("//ReportPeriod/Year").InnerText
            PageX = TX_DeltaX1 + 289
            PageY = TX_DeltaY1 + 86
            ' Same last-two-digits rule for Year as on the primary page, with the same exception
            ' for short values.
            showText(LO_BasicFont, BrushBlack, LD_String.Substring(2, 2), PageX, PageY, 10)

            LD_String = Format(CDate(PrArgs.RpXML.SelectSingleNode("//ReportPeriod/DateDue").InnerText), "MMM dd, yyyy")
            PageX = TX_DeltaX1 + 41
            PageY = TX_DeltaY1 + 141
            showText(LO_BasicFont, BrushBlack, LD_String, PageX, PageY, 10)

            LD_String = PrArgs.RpXML.SelectSingleNode("//Company/FEIN").InnerText
            PageX = TX_DeltaX1 + 209
            PageY = TX_DeltaY1 + 141
            showText(LO_BasicFont, BrushBlack, LD_String, PageX, PageY, 10)

            LD_String = PrArgs.RpXML.SelectSingleNode("//Company/Name").InnerText
            PageX = TX_DeltaX1 + 329
            PageY = TX_DeltaY1 + 141
            showText(LO_BasicFont, BrushBlack, LD_String.ToUpper, PageX, PageY, 10)

            LD_String = PrArgs.RpXML.SelectSingleNode("//Company/StateAccountUI_2").InnerText
            PageX = TX_DeltaX1 + 659
            PageY = TX_DeltaY1 + 141
            showText(LO_BasicFont, BrushBlack, LD_String, PageX, PageY, 10)

        End If

        ' List layer: one row for each Employee child of this page's element, followed by the two
        ' wage totals and the page counter.
        If PrArgs.IsDisplayed Or LD_PrintListPage Then
            ' Rows start at Y 222 and step 34 per employee, so the fifth row lands at 222 + 4 x 34
            ' = 358. Nothing here caps the row count; it comes entirely from the page's XML.
            Dim LI_FirstY As Single = 222

            For Each LO_XmlNode As XmlNode In au_XmlNode.SelectNodes("Employee")
                ' Dashes and slashes are stripped from SSAN, so 12-34/56 becomes 123456.
                LD_String = LO_XmlNode.SelectSingleNode("SSAN").InnerText.Replace("-", "")
                LD_String = LD_String.Replace("/", "")
                PageX = TX_DeltaX1 + 138
                PageY = TX_DeltaY1 + LI_FirstY
                showText(LO_BasicFont, BrushBlack, LD_String, PageX, PageY, 10)

                ' The last name is upper-cased, stripped of periods and commas, then padded with
                ' spaces and cut to exactly 10 characters. For example, Abc, d. becomes ABC D
                ' followed by five spaces.
                LD_String = LO_XmlNode.SelectSingleNode("LastName").InnerText.ToUpper.Replace(".", "")
                LD_String = LD_String.Replace(",", "")
                PageX = TX_DeltaX1 + 319
                PageY = TX_DeltaY1 + LI_FirstY
                showText(LO_BasicFont, BrushBlack, LD_String.PadRight(10, " "c).Substring(0, 10), PageX, PageY, 10)

                LD_String = LO_XmlNode.SelectSingleNode("FirstName").InnerText.ToUpper.Replace(".", "")
                ' Unlike the last name, only the two-character sequence ,- is removed here, so a
                ' lone comma survives. The result is padded or cut to exactly 8 characters.
                LD_String = LD_String.Replace(",-", "")
                PageX = TX_DeltaX1 + 478
                PageY = TX_DeltaY1 + LI_FirstY
                showText(LO_BasicFont, BrushBlack, LD_String.PadRight(8, " "c).Substring(0, 8), PageX, PageY, 10)

                ' The wage text goes to showDecimal unchanged, anchored at x 816.
                LD_String = LO_XmlNode.SelectSingleNode("UIWages").InnerText
                PageX = TX_DeltaX1 + 816
                PageY = TX_DeltaY1 + LI_FirstY
                showDecimal(LO_BasicFont, BrushBlack, LD_String, PageX, PageY, 10)

                LI_FirstY += 34
            Next

            ' UI_SubjectWages is the report-wide figure, also printed as item 9 on the primary
            ' page, whereas the next value is this page's own total.
            LD_String = PrArgs.RpXML.SelectSingleNode("//UIData/UI_SubjectWages").InnerText
            PageX = TX_DeltaX1 + 453
            PageY = TX_DeltaY1 + 1003
            showDecimal(LO_BasicFont, BrushBlack, LD_String, PageX, PageY, 10)

            ' Repeats Print's lookup of the Page element by number to read this page's UIWages
            ' total.
            LD_String = PrArgs.RpXML.SelectSingleNode("//Page[@Number=" & PrArgs.Page & "]/UIWages").InnerText
            PageX = TX_DeltaX1 + 818
            PageY = TX_DeltaY1 + 1003
            showDecimal(LO_BasicFont, BrushBlack, LD_String, PageX, PageY, 10)

            ' Page counter text: page 2 with a LastPage of 5 gives 2 of 5. It is drawn directly
            ' with DrawString instead of showText.
            LD_String = PrArgs.Page & " of "
            LD_String += PrArgs.RpXML.SelectSingleNode("//WageList/LastPage").InnerText
            PageX = TX_DeltaX1 + 690
            PageY = TX_DeltaY1 + 1037
            LO_Graph.DrawString(LD_String, LO_BasicFont, BrushBlack, PageX, PageY)

        End If

        ' Dropping the local reference leaves PrArgs.Graphics untouched; only the font created
        ' here is disposed.
        LO_Graph = Nothing
        LO_BasicFont.Dispose()
    End Sub
#End Region
End Class
