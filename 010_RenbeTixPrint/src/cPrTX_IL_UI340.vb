' Renders one page of a quarterly unemployment contribution and wage report onto the Graphics
' surface carried in the print arguments. Print looks up the XML Page node for the requested page
' number. It sends page 1 to printFirstPage and every other page to printContinuationPage. Each
' page method moves the origin fields inherited from cPrBase, then draws two independent layers:
' the blank form when the report is displayed or the first-pass flag is set, and the data from the
' report XML when it is displayed or the middle or last flag is set. The constructor fixes those
' three flags once, from the output type, and every form font passes through SwapFont so that each
' one is disposed when the next replaces it.
Imports RenbeTix.Util

Imports System.IO
Imports System.Drawing.Printing
Imports NEODYNAMIC.WinControls.BarcodeProfessional

''' <summary>
''' Page printer for the two-part wage report. It holds no state of its own beyond the three output
''' flags and draws entirely through members inherited from cPrBase: tpPrArgs, the origin fields
''' dbPrnLeft, dbPrnTop, LPos and TPos, the shared bold font, the black brush and the black pen.
''' </summary>
Public Class cPrTX_IL_UI340
    Inherits cPrBase

#Region "   Shared data"
    ''' <summary>
    ''' True when the blank form (rules, labels and headings) should be drawn even though the report
    ''' is not being displayed; only output type 1 sets it.
    ''' </summary>
    Private dbPrnIsFirst As Boolean
    ''' <summary>
    ''' Together with dbPrnIsLast, this gates the data layer: if either one is True, both page
    ''' methods fill in values from the XML. Output types 1 and 2 set it.
    ''' </summary>
    Private dbPrnIsMiddle As Boolean
    ''' <summary>
    ''' Set for output types 1, 2 and 3. Because the data test ORs it with dbPrnIsMiddle, types 2
    ''' and 3 give the same result in this class (data only), while type 1 also draws the form.
    ''' </summary>
    Private dbPrnIsLast As Boolean
#End Region

#Region "   Constructor"
    ''' <summary>
    ''' Stores the print arguments, runs the base initialisation and turns OutputType into the three
    ''' page flags. An OutputType other than 1, 2 or 3 matches no Case, so all three flags keep
    ''' their default of False. Unless IsDisplayed is set, both page methods then skip the form
    ''' layer and the data layer alike, though they still do their setup and cleanup.
    ''' </summary>
    Public Sub New(ByVal au_PrArgs As cPrBase.PrArgsType)
        ' Kept in the inherited field that Print and both page methods read for the XML, the page
        ' number, the Graphics surface and the display flag.
        tpPrArgs = au_PrArgs

        '   Initialize procedure-time parameters
        '   from common to class (this if needed) code
        InitBaseLocals()

        ' Case 1 draws the form and the data together; cases 2 and 3 leave out the form, so only
        ' values are drawn.
        Select Case tpPrArgs.OutputType
            Case 1
                dbPrnIsFirst = True
                dbPrnIsMiddle = True
                dbPrnIsLast = True
            Case 2
                dbPrnIsFirst = False
                dbPrnIsMiddle = True
                dbPrnIsLast = True
            Case 3
                dbPrnIsFirst = False
                dbPrnIsMiddle = False
                dbPrnIsLast = True
        End Select
    End Sub

#End Region

#Region "   Print is page neutral"
    Public Sub Print()
        Dim xnReport As Xml.XmlNode
        '   Report container node
        xnReport = tpPrArgs.RpXML.SelectSingleNode("//Page[@Number=" & tpPrArgs.Page & "]")

        ' Page 1 uses the combined report and wage-list layout. Every other page number, including
        ' 0 or a negative value, goes to the continuation-sheet layout.
        If tpPrArgs.Page = 1 Then
            Me.printFirstPage(xnReport)
        Else
            Me.printContinuationPage(xnReport)
        End If
    End Sub
#End Region


#Region "   Print First Page"
    Friend Sub printFirstPage(ByVal xnReport As Xml.XmlNode)
        ' Moves the form origin 25 left and 45 up before anything is drawn. The change is written
        ' back to the inherited fields, not to locals, so a second call on the same instance would
        ' start from the already-moved origin and shift again.
        Me.dbPrnLeft = Me.dbPrnLeft - 25.0F
        Me.dbPrnTop = Me.dbPrnTop - 45.0F

        ' Some data items below are placed from dbPrnLeft or dbPrnTop instead of LPos or TPos: the
        ' FEIN, the signatory title, the second part of the telephone number and the SSN digits.
        ' Moving both origins by the same amounts keeps those items in line with everything else.
        Me.LPos = Me.LPos - 25.0F
        Me.TPos = Me.TPos - 45.0F

        ' The Graphics surface belongs to the print arguments; this method draws on it but does
        ' not create or dispose it.
        Dim gr As Graphics = tpPrArgs.Graphics
        Dim dbNodeValue As String
        Dim dbPrnX As Single
        Dim dbPrnY As Single

        ' i is reused in turn as the row-rule counter, the address-line index and the worker-row
        ' counter.
        Dim i As Integer
        ' Holds the index of the decimal point when wage strings are split into dollars and cents.
        Dim j As Integer

        ' Subject wages as a Decimal. It is read in the data layer only to choose between the 5A
        ' and 5B rows for the contribution amount.
        Dim dbPrnTotalWages As Decimal
        ' Reused for every measured text width. Each right-aligned amount subtracts it from a
        ' fixed right edge.
        Dim dbTotalWagesLen As Single

        ' A 7-point bold font in the shared bold font's face. It is used for the total-page count
        ' and all worker-row text, and it is disposed at the end or on the early exit.
        Dim dbFontRptPosition As New Font(Me.dbFontBold.Name, 7, FontStyle.Bold)
        ' The current form-label font. It starts as Nothing and is only ever replaced through
        ' SwapFont, which disposes the previous font; the final SwapFont to Nothing disposes the
        ' last one.
        Dim dbFontRptData As Font = Nothing

        ' All three pens draw in black. The thick pen gets width 3 and the mark pen a dotted dash
        ' style below; the solid pen keeps the default width.
        Dim dbPenBlueSolid As New Pen(Color.Black)
        Dim dbPenBlueThick As New Pen(Color.Black)
        Dim dbPenMarkSmall As New Pen(Color.Black)

        dbPenBlueThick.Width = 3

        dbPenMarkSmall.DashStyle = Drawing2D.DashStyle.Dot

        ' Used only for the employer-size notice line in the header. It is disposed together with
        ' the pens on both exit paths.
        Dim dbBrushHighlight As Brush = New SolidBrush(Color.FromArgb(255, 255, 0, 255))    ' Magenta

        ' Nothing is drawn when dbPrnReady is False. The method calls NoPermission and exits before
        ' any form or data output.
        If Not Me.dbPrnReady Then
            ' The value returned by this overload becomes the vertical position for the
            ' no-permission message, which is placed at the data origin's left edge.
            dbPrnY = Me.DrawTextBoxString("", "", "None")
            dbPrnX = Me.LPos
            Me.NoPermission(dbPrnX, dbPrnY)
            dbFontRptPosition.Dispose()
            dbPenBlueSolid.Dispose()
            dbPenBlueThick.Dispose()
            dbPenMarkSmall.Dispose()
            dbBrushHighlight.Dispose()
            Exit Sub
        End If

        ' Form layer, drawn when the page is shown on screen or when the first-pass flag is on.
        ' Every position here is an offset from the shifted dbPrnLeft and dbPrnTop. For example,
        ' the left border at offset 120.625 ends up 95.625 right of the origin as it was before
        ' the 25-unit move.
        If tpPrArgs.IsDisplayed = True Or Me.dbPrnIsFirst = True Then
            ' This version accepts 40 lines
            dbPrnX = 120.625 + Me.dbPrnLeft
            dbPrnY = 53.75 + Me.dbPrnTop
            ' Left border of the form, running 787 down from offset 53.75 to 840.75.
            gr.DrawLine(dbPenBlueThick, dbPrnX, dbPrnY, dbPrnX, dbPrnY + 787)

            ' This version accepts 40 lines
            dbPrnX = 601.5 + Me.dbPrnLeft
            dbPrnY = 107.125 + Me.dbPrnTop
            ' Divider between the left calculation block and the right worker list. It starts
            ' lower, at 107.125, and ends at 840.875, level with the bottom of the left border.
            gr.DrawLine(dbPenBlueThick, dbPrnX, dbPrnY, dbPrnX, dbPrnY + 733.75F)

            ' Box - 1
            dbFontRptData = SwapFont(dbFontRptData, New Font("Arial", 6.7, FontStyle.Regular))
            ' Each SwapFont call disposes the font used by the previous label group, so a label
            ' font must never be held in another variable past the next swap.
            dbPrnX = 129.625 + Me.dbPrnLeft
            dbPrnY = 56 + Me.dbPrnTop
            gr.DrawString("STATE OF ILLINOIS", dbFontRptData, Me.dbBrushBlack, dbPrnX, dbPrnY)

            ' Box - 2
            dbFontRptData = SwapFont(dbFontRptData, New Font("Arial", 6.5, FontStyle.Bold))
            dbPrnX = 219.625 + Me.dbPrnLeft
            dbPrnY = 56 + Me.dbPrnTop
            gr.DrawString("Department of Employment Security", dbFontRptData, Me.dbBrushBlack, dbPrnX, dbPrnY)

            ' Box - 3
            dbFontRptData = SwapFont(dbFontRptData, New Font("Arial", 6.5, FontStyle.Regular))
            dbPrnX = 129.625 + Me.dbPrnLeft
            dbPrnY = 68 + Me.dbPrnTop
            gr.DrawString("33 South State Street, Chicago, IL 60603-2802", dbFontRptData, Me.dbBrushBlack, dbPrnX, dbPrnY)

            ' Box - 4
            dbFontRptData = SwapFont(dbFontRptData, New Font("Arial", 8.4, FontStyle.Bold))
            dbPrnX = 423.125 + Me.dbPrnLeft
            dbPrnY = 56 + Me.dbPrnTop
            gr.DrawString("EMPLOYER'S CONTRIBUTION AND WAGE REPORT", dbFontRptData, Me.dbBrushBlack, dbPrnX, dbPrnY)

            ' Box - 5
            dbFontRptData = SwapFont(dbFontRptData, New Font("Arial", 6.5, FontStyle.Bold))
            dbPrnX = 904 + Me.dbPrnLeft
            dbPrnY = 56 + Me.dbPrnTop
            gr.DrawString("Page No. 1 of _______ Pages", dbFontRptData, Me.dbBrushBlack, dbPrnX, dbPrnY)

            ' Box - 6
            dbFontRptData = SwapFont(dbFontRptData, New Font("Arial", 6.5, FontStyle.Regular))
            dbPrnX = 766.75 + Me.dbPrnLeft
            dbPrnY = 68 + Me.dbPrnTop
            gr.DrawString("Do Not include wage corrections for a prior quarter in this report.", dbFontRptData, Me.dbBrushBlack, dbPrnX, dbPrnY)

            ' Box - 7
            dbFontRptData = SwapFont(dbFontRptData, New Font("Arial", 7.5, FontStyle.Bold))
            dbPrnX = 299.85 + Me.dbPrnLeft
            dbPrnY = 79 + Me.dbPrnTop
            ' The only string drawn with the highlight brush instead of the black one.
            gr.DrawString("(Employers with 250 or more employees in the previous calendar year must file via magnetic media.)", dbFontRptData, dbBrushHighlight, dbPrnX, dbPrnY)

            dbFontRptData = SwapFont(dbFontRptData, New Font("Arial", 10, FontStyle.Regular))
            dbPrnX = 374.875 + Me.dbPrnLeft
            dbPrnY = 91.5 + Me.dbPrnTop
            gr.DrawString("Please Return This Sheet to PO Box 19300, Springfield, Illinois 62794", dbFontRptData, Me.dbBrushBlack, dbPrnX, dbPrnY)

            ' Box - 1
            dbFontRptData = SwapFont(dbFontRptData, New Font("Arial", 6.5, FontStyle.Regular))
            dbPrnX = 129.625 + Me.dbPrnLeft
            dbPrnY = 120 + Me.dbPrnTop
            gr.DrawString("Name", dbFontRptData, Me.dbBrushBlack, dbPrnX, dbPrnY)

            ' Box - 2
            dbPrnX = 129.625 + Me.dbPrnLeft
            dbPrnY = 144 + Me.dbPrnTop
            gr.DrawString("Address", dbFontRptData, Me.dbBrushBlack, dbPrnX, dbPrnY)

            ' Box - 3
            dbPrnX = 129.625 + Me.dbPrnLeft
            dbPrnY = 171.125 + Me.dbPrnTop
            gr.DrawString("City, State Zip", dbFontRptData, Me.dbBrushBlack, dbPrnX, dbPrnY)

            dbPrnX = 120.625 + Me.dbPrnLeft
            dbPrnY = 186.8 + Me.dbPrnTop
            ' A thick rule across the left block only: 480 units from offset 120.625 ends at
            ' 600.625, just short of the divider at 601.5. Every full-width rule of the left block
            ' below uses the same start and length.
            gr.DrawLine(dbPenBlueThick, dbPrnX, dbPrnY, dbPrnX + 480, dbPrnY)

            ' Box - 4
            dbFontRptData = SwapFont(dbFontRptData, New Font("Arial", 5.8, FontStyle.Regular))
            dbPrnX = 120.625 + Me.dbPrnLeft
            dbPrnY = 229.8 + Me.dbPrnTop
            gr.DrawLine(dbPenBlueThick, dbPrnX, dbPrnY, dbPrnX + 480, dbPrnY)

            dbPrnX = 267.625 + Me.dbPrnLeft
            dbPrnY = 186.8 + Me.dbPrnTop
            ' Thin cell dividers in the account row are 43.25 long and span from the rule at 186.8
            ' to the rule at 229.8. The four dividers at 267.625, 338, 426.125 and 516.125 make
            ' five cells: account number, year and quarter, quarter end, penalty and interest.
            gr.DrawLine(dbPenBlueSolid, dbPrnX, dbPrnY, dbPrnX, dbPrnY + 43.25F)

            dbPrnX = 131.625 + Me.dbPrnLeft
            dbPrnY = 210.8 + Me.dbPrnTop
            gr.DrawString("ILLINOIS ACCOUNT NUMBER", dbFontRptData, Me.dbBrushBlack, dbPrnX, dbPrnY)

            dbPrnX = 338 + Me.dbPrnLeft
            dbPrnY = 186.8 + Me.dbPrnTop
            gr.DrawLine(dbPenBlueSolid, dbPrnX, dbPrnY, dbPrnX, dbPrnY + 43.25F)

            dbPrnX = 282 + Me.dbPrnLeft
            dbPrnY = 210.8 + Me.dbPrnTop
            gr.DrawString("YR / QTR.", dbFontRptData, Me.dbBrushBlack, dbPrnX, dbPrnY)

            dbPrnX = 426.125 + Me.dbPrnLeft
            dbPrnY = 186.8 + Me.dbPrnTop
            gr.DrawLine(dbPenBlueSolid, dbPrnX, dbPrnY, dbPrnX, dbPrnY + 43.25F)

            dbPrnX = 343.125 + Me.dbPrnLeft
            dbPrnY = 210.8 + Me.dbPrnTop
            gr.DrawString("QUARTER ENDING", dbFontRptData, Me.dbBrushBlack, dbPrnX, dbPrnY)

            dbPrnX = 516.125 + Me.dbPrnLeft
            dbPrnY = 186.8 + Me.dbPrnTop
            gr.DrawLine(dbPenBlueSolid, dbPrnX, dbPrnY, dbPrnX, dbPrnY + 43.25F)

            dbPrnX = 431.25 + Me.dbPrnLeft
            dbPrnY = 202.8 + Me.dbPrnTop
            gr.DrawString("PENALTY($50 MIN.)", dbFontRptData, Me.dbBrushBlack, dbPrnX, dbPrnY)

            dbPrnX = 451.25 + Me.dbPrnLeft
            dbPrnY = 212.8 + Me.dbPrnTop
            gr.DrawString("(SEE 6B)", dbFontRptData, Me.dbBrushBlack, dbPrnX, dbPrnY)

            dbPrnX = 526.25 + Me.dbPrnLeft
            dbPrnY = 202.8 + Me.dbPrnTop
            gr.DrawString("INTEREST DUE", dbFontRptData, Me.dbBrushBlack, dbPrnX, dbPrnY)

            dbPrnX = 539.25 + Me.dbPrnLeft
            dbPrnY = 212.8 + Me.dbPrnTop
            gr.DrawString("(SEE 6A)", dbFontRptData, Me.dbBrushBlack, dbPrnX, dbPrnY)

            ' --------------------------------------------------------------------

            dbFontRptData = SwapFont(dbFontRptData, New Font("Arial", 6, FontStyle.Regular))
            dbPrnX = 120.625 + Me.dbPrnLeft
            dbPrnY = 253.8 + Me.dbPrnTop
            gr.DrawLine(dbPenBlueThick, dbPrnX, dbPrnY, dbPrnX + 480, dbPrnY)

            dbPrnX = 388.25 + Me.dbPrnLeft
            dbPrnY = 228.925 + Me.dbPrnTop
            ' Splits the employer-ID row into a label cell on the left and a cell on the right
            ' that the base class draws into.
            gr.DrawLine(dbPenBlueSolid, dbPrnX, dbPrnY, dbPrnX, dbPrnY + 25)

            dbPrnX = 150.625 + Me.dbPrnLeft
            dbPrnY = 235.925 + Me.dbPrnTop
            gr.DrawString("Your Federal Employer Identification Number", dbFontRptData, Me.dbBrushBlack, dbPrnX, dbPrnY)

            dbPrnX = 355.625 + Me.dbPrnLeft
            dbPrnY = 240.925 + Me.dbPrnTop
            Me.DrawTextBoxString(Me.dbBrushBlack, dbPrnX, dbPrnY)

            dbPrnX = 120.625 + Me.dbPrnLeft
            dbPrnY = 307.5 + Me.dbPrnTop
            gr.DrawLine(dbPenBlueThick, dbPrnX, dbPrnY, dbPrnX + 480, dbPrnY)

            ' --------------------------------------------------------------------
            dbFontRptData = SwapFont(dbFontRptData, New Font("Arial", 6, FontStyle.Bold))
            dbPrnX = 129.625 + Me.dbPrnLeft
            dbPrnY = 257.05 + Me.dbPrnTop
            gr.DrawString("CHANGE IN STATUS", dbFontRptData, Me.dbBrushBlack, dbPrnX, dbPrnY)

            dbFontRptData = SwapFont(dbFontRptData, New Font("Arial", 6.1, FontStyle.Regular))
            dbPrnX = 221.625 + Me.dbPrnLeft
            dbPrnY = 257.05 + Me.dbPrnTop
            gr.DrawString("If a change has occurred in the status of your business, complete form UI-50A.", dbFontRptData, Me.dbBrushBlack, dbPrnX, dbPrnY)

            dbPrnX = 142.5 + Me.dbPrnLeft
            dbPrnY = 272.55 + Me.dbPrnTop
            ' A 25 by 25 box for the account-termination choice. Only the empty box is drawn; this
            ' class writes no data value into it.
            gr.DrawRectangle(dbPenBlueSolid, dbPrnX, dbPrnY, 25.0F, 25)

            dbFontRptData = SwapFont(dbFontRptData, New Font("Arial", 4.75, FontStyle.Regular))
            dbPrnX = 173.5 + Me.dbPrnLeft
            dbPrnY = 279.55 + Me.dbPrnTop
            gr.DrawString("Check this box to indicate that you no longer have workers in Illinois and you want your account terminated.  Also, complete the UI-50A.", dbFontRptData, Me.dbBrushBlack, dbPrnX, dbPrnY)
            ' --------------------------------------------------------------------

            dbPrnX = 120.625 + Me.dbPrnLeft
            dbPrnY = 357.5 + Me.dbPrnTop
            gr.DrawLine(dbPenBlueThick, dbPrnX, dbPrnY, dbPrnX + 480, dbPrnY)

            dbFontRptData = SwapFont(dbFontRptData, New Font("Arial", 5.7, FontStyle.Regular))
            dbPrnX = 127.625 + Me.dbPrnLeft
            dbPrnY = 311.0625 + Me.dbPrnTop
            gr.DrawString("1.", dbFontRptData, Me.dbBrushBlack, dbPrnX, dbPrnY)

            dbFontRptData = SwapFont(dbFontRptData, New Font("Arial", 5.7, FontStyle.Bold))
            dbPrnX = 140.625 + Me.dbPrnLeft
            dbPrnY = 311.0625 + Me.dbPrnTop
            gr.DrawString("ENTER THE TOTAL NUMBER OF COVERED WORKERS", dbFontRptData, Me.dbBrushBlack, dbPrnX, dbPrnY)

            dbFontRptData = SwapFont(dbFontRptData, New Font("Arial", 5.7, FontStyle.Regular))
            dbPrnX = 356.625 + Me.dbPrnLeft
            dbPrnY = 311.0625 + Me.dbPrnTop
            gr.DrawString("(full and part time) who performed services during or received", dbFontRptData, Me.dbBrushBlack, dbPrnX, dbPrnY)

            dbPrnX = 140.625 + Me.dbPrnLeft
            dbPrnY = 321.625 + Me.dbPrnTop
            gr.DrawString("pay for the payroll period including the 12th of each month of the quarter. If none, enter ''0''", dbFontRptData, Me.dbBrushBlack, dbPrnX, dbPrnY)

            dbFontRptData = SwapFont(dbFontRptData, New Font("Arial", 6.3, FontStyle.Regular))
            dbPrnX = 140.625 + Me.dbPrnLeft
            dbPrnY = 341.125 + Me.dbPrnTop
            ' The underscores are the blanks for the three monthly employee counts. The data layer
            ' writes Month1 to Month3 at LPos offsets 195.625, 308.125 and 413.125, about 55 units
            ' right of where the labels start (140.625, 252 and 358.125).
            gr.DrawString("1st Month ___________", dbFontRptData, Me.dbBrushBlack, dbPrnX, dbPrnY)

            dbPrnX = 252 + Me.dbPrnLeft
            dbPrnY = 341.125 + Me.dbPrnTop
            gr.DrawString("2nd Month ___________", dbFontRptData, Me.dbBrushBlack, dbPrnX, dbPrnY)

            dbPrnX = 358.125 + Me.dbPrnLeft
            dbPrnY = 341.125 + Me.dbPrnTop
            gr.DrawString("3rd Month ___________", dbFontRptData, Me.dbBrushBlack, dbPrnX, dbPrnY)

            ' --------------------------------------------------------------------

            dbPrnX = 120.625 + Me.dbPrnLeft
            dbPrnY = 382.5 + Me.dbPrnTop
            gr.DrawLine(dbPenBlueThick, dbPrnX, dbPrnY, dbPrnX + 480, dbPrnY)

            dbPrnX = 454.25 + Me.dbPrnLeft
            dbPrnY = 358.5 + Me.dbPrnTop
            gr.DrawLine(dbPenBlueThick, dbPrnX, dbPrnY, dbPrnX, dbPrnY + 274.625F)

            ' --------------------------------------------------------------------
            dbFontRptData = SwapFont(dbFontRptData, New Font("Arial", 5.7, FontStyle.Regular))
            dbPrnX = 127.625 + Me.dbPrnLeft
            dbPrnY = 369.5 + Me.dbPrnTop
            gr.DrawString("2.", dbFontRptData, Me.dbBrushBlack, dbPrnX, dbPrnY)

            dbPrnX = 140.625 + Me.dbPrnLeft
            dbPrnY = 369.5 + Me.dbPrnTop
            gr.DrawString("TOTAL WAGES PAID for covered employment", dbFontRptData, Me.dbBrushBlack, dbPrnX, dbPrnY)

            ' --------------------------------------------------------------------
            dbPrnX = 120.625 + Me.dbPrnLeft
            dbPrnY = 407.5 + Me.dbPrnTop
            gr.DrawLine(dbPenBlueThick, dbPrnX, dbPrnY, dbPrnX + 480, dbPrnY)

            dbPrnX = 215.625 + Me.dbPrnLeft
            dbPrnY = 385.5 + Me.dbPrnTop
            gr.DrawString("IMPORTANT -- SEE INSTRUCTIONS", dbFontRptData, Me.dbBrushBlack, dbPrnX, dbPrnY)

            dbPrnX = 127.625 + Me.dbPrnLeft
            dbPrnY = 395.5 + Me.dbPrnTop
            gr.DrawString("3.", dbFontRptData, Me.dbBrushBlack, dbPrnX, dbPrnY)

            dbPrnX = 140.625 + Me.dbPrnLeft
            dbPrnY = 395.5 + Me.dbPrnTop
            gr.DrawString("LESS WAGES in excess of the taxable wage base amount per covered worker.", dbFontRptData, Me.dbBrushBlack, dbPrnX, dbPrnY)

            ' --------------------------------------------------------------------
            dbPrnX = 120.625 + Me.dbPrnLeft
            dbPrnY = 431.5 + Me.dbPrnTop
            gr.DrawLine(dbPenBlueThick, dbPrnX, dbPrnY, dbPrnX + 480, dbPrnY)

            dbPrnX = 127.625 + Me.dbPrnLeft
            dbPrnY = 419.5 + Me.dbPrnTop
            gr.DrawString("4.", dbFontRptData, Me.dbBrushBlack, dbPrnX, dbPrnY)

            dbPrnX = 140.625 + Me.dbPrnLeft
            dbPrnY = 419.5 + Me.dbPrnTop
            gr.DrawString("TAXABLE WAGES (line 2 minus line 3)", dbFontRptData, Me.dbBrushBlack, dbPrnX, dbPrnY)

            ' --------------------------------------------------------------------
            dbPrnX = 120.625 + Me.dbPrnLeft
            dbPrnY = 456.5 + Me.dbPrnTop
            gr.DrawLine(dbPenBlueThick, dbPrnX, dbPrnY, dbPrnX + 480, dbPrnY)

            dbPrnX = 140.625 + Me.dbPrnLeft
            dbPrnY = 434.5 + Me.dbPrnTop
            gr.DrawString("Use this space if TOTAL WAGES (line 2) are less than $50,000 this quarter", dbFontRptData, Me.dbBrushBlack, dbPrnX, dbPrnY)

            dbPrnX = 122.625 + Me.dbPrnLeft
            dbPrnY = 444.5 + Me.dbPrnTop
            gr.DrawString("5A.", dbFontRptData, Me.dbBrushBlack, dbPrnX, dbPrnY)

            dbPrnX = 140.625 + Me.dbPrnLeft
            dbPrnY = 444.5 + Me.dbPrnTop
            gr.DrawString("CONTRIBUTION DUE", dbFontRptData, Me.dbBrushBlack, dbPrnX, dbPrnY)

            ' --------------------------------------------------------------------
            dbPrnX = 120.625 + Me.dbPrnLeft
            dbPrnY = 481 + Me.dbPrnTop
            gr.DrawLine(dbPenBlueThick, dbPrnX, dbPrnY, dbPrnX + 480, dbPrnY)

            dbPrnX = 140.625 + Me.dbPrnLeft
            dbPrnY = 459 + Me.dbPrnTop
            gr.DrawString("Use this space if TOTAL WAGES (line 2) are $50,000 or more this quarter", dbFontRptData, Me.dbBrushBlack, dbPrnX, dbPrnY)

            dbPrnX = 122.625 + Me.dbPrnLeft
            dbPrnY = 469 + Me.dbPrnTop
            gr.DrawString("5B.", dbFontRptData, Me.dbBrushBlack, dbPrnX, dbPrnY)

            dbPrnX = 140.625 + Me.dbPrnLeft
            dbPrnY = 469 + Me.dbPrnTop
            gr.DrawString("CONTRIBUTION DUE", dbFontRptData, Me.dbBrushBlack, dbPrnX, dbPrnY)

            ' --------------------------------------------------------------------
            dbPrnX = 120.625 + Me.dbPrnLeft
            dbPrnY = 506.5 + Me.dbPrnTop
            gr.DrawLine(dbPenBlueThick, dbPrnX, dbPrnY, dbPrnX + 480, dbPrnY)

            dbPrnX = 122.625 + Me.dbPrnLeft
            dbPrnY = 495.5 + Me.dbPrnTop
            gr.DrawString("6A.", dbFontRptData, Me.dbBrushBlack, dbPrnX, dbPrnY)

            dbPrnX = 140.625 + Me.dbPrnLeft
            dbPrnY = 495.5 + Me.dbPrnTop
            gr.DrawString("Add Interest at 2% (.02) per month for late payment", dbFontRptData, Me.dbBrushBlack, dbPrnX, dbPrnY)

            ' --------------------------------------------------------------------
            dbPrnX = 120.625 + Me.dbPrnLeft
            dbPrnY = 531.5 + Me.dbPrnTop
            gr.DrawLine(dbPenBlueThick, dbPrnX, dbPrnY, dbPrnX + 480, dbPrnY)

            dbPrnX = 122.625 + Me.dbPrnLeft
            dbPrnY = 519.5 + Me.dbPrnTop
            gr.DrawString("6B.", dbFontRptData, Me.dbBrushBlack, dbPrnX, dbPrnY)

            dbPrnX = 140.625 + Me.dbPrnLeft
            dbPrnY = 519.5 + Me.dbPrnTop
            gr.DrawString("Add Penalty for late filing ($50 minimum)", dbFontRptData, Me.dbBrushBlack, dbPrnX, dbPrnY)

            ' --------------------------------------------------------------------
            dbPrnX = 120.625 + Me.dbPrnLeft
            dbPrnY = 557 + Me.dbPrnTop
            gr.DrawLine(dbPenBlueThick, dbPrnX, dbPrnY, dbPrnX + 480, dbPrnY)

            dbPrnX = 122.625 + Me.dbPrnLeft
            dbPrnY = 545 + Me.dbPrnTop
            gr.DrawString("6C.", dbFontRptData, Me.dbBrushBlack, dbPrnX, dbPrnY)

            dbPrnX = 140.625 + Me.dbPrnLeft
            dbPrnY = 545 + Me.dbPrnTop
            gr.DrawString("Add Previous Underpayment PLUS interest", dbFontRptData, Me.dbBrushBlack, dbPrnX, dbPrnY)

            ' --------------------------------------------------------------------
            dbPrnX = 120.625 + Me.dbPrnLeft
            dbPrnY = 583.25 + Me.dbPrnTop
            gr.DrawLine(dbPenBlueThick, dbPrnX, dbPrnY, dbPrnX + 480, dbPrnY)

            dbPrnX = 122.625 + Me.dbPrnLeft
            dbPrnY = 570.125 + Me.dbPrnTop
            gr.DrawString("6D.", dbFontRptData, Me.dbBrushBlack, dbPrnX, dbPrnY)

            dbPrnX = 140.625 + Me.dbPrnLeft
            dbPrnY = 570.125 + Me.dbPrnTop
            gr.DrawString("Deduct Previous Overpayment", dbFontRptData, Me.dbBrushBlack, dbPrnX, dbPrnY)

            ' --------------------------------------------------------------------

            dbPrnX = 120.625 + Me.dbPrnLeft
            dbPrnY = 632.75 + Me.dbPrnTop
            gr.DrawLine(dbPenBlueThick, dbPrnX, dbPrnY, dbPrnX + 480, dbPrnY)

            dbPrnX = 127.625 + Me.dbPrnLeft
            dbPrnY = 586 + Me.dbPrnTop
            gr.DrawString("7.", dbFontRptData, Me.dbBrushBlack, dbPrnX, dbPrnY)

            dbPrnX = 140.625 + Me.dbPrnLeft
            dbPrnY = 586 + Me.dbPrnTop
            gr.DrawString("TOTAL PAYMENT DUE", dbFontRptData, Me.dbBrushBlack, dbPrnX, dbPrnY)

            dbFontRptData = SwapFont(dbFontRptData, New Font("Arial", 6.1, FontStyle.Bold))
            dbPrnX = 249.625 + Me.dbPrnLeft
            dbPrnY = 592.25 + Me.dbPrnTop
            gr.DrawString("MAKE CHECK PAYABLE TO:", dbFontRptData, Me.dbBrushBlack, dbPrnX, dbPrnY)

            dbPrnX = 221.625 + Me.dbPrnLeft
            dbPrnY = 602.25 + Me.dbPrnTop
            gr.DrawString("DIRECTOR OF EMPLOYMENT SECURITY", dbFontRptData, Me.dbBrushBlack, dbPrnX, dbPrnY)

            dbFontRptData = SwapFont(dbFontRptData, New Font("Arial", 5.7, FontStyle.Regular))
            dbPrnX = 196.625 + Me.dbPrnLeft
            dbPrnY = 619.25 + Me.dbPrnTop
            gr.DrawString("(If Less than $2.00 -- Send Report Only)", dbFontRptData, Me.dbBrushBlack, dbPrnX, dbPrnY)

            dbFontRptData = SwapFont(dbFontRptData, New Font("Arial", 6.4, FontStyle.Regular))
            dbPrnX = 127.625 + Me.dbPrnLeft
            dbPrnY = 641 + Me.dbPrnTop
            gr.DrawString("I hereby certify that the information contained in this", dbFontRptData, Me.dbBrushBlack, dbPrnX, dbPrnY)

            dbPrnX = 127.625 + Me.dbPrnLeft
            dbPrnY = 652 + Me.dbPrnTop
            gr.DrawString("report and in all accompanying schedules is true and", dbFontRptData, Me.dbBrushBlack, dbPrnX, dbPrnY)

            dbPrnX = 127.625 + Me.dbPrnLeft
            dbPrnY = 663 + Me.dbPrnTop
            gr.DrawString("correct to the best of my knowledge and belief, and", dbFontRptData, Me.dbBrushBlack, dbPrnX, dbPrnY)

            dbPrnX = 127.625 + Me.dbPrnLeft
            dbPrnY = 674 + Me.dbPrnTop
            gr.DrawString("that no part of the contribution reported was or is to", dbFontRptData, Me.dbBrushBlack, dbPrnX, dbPrnY)

            dbPrnX = 127.625 + Me.dbPrnLeft
            dbPrnY = 685 + Me.dbPrnTop
            gr.DrawString("be deducted from worker's wages", dbFontRptData, Me.dbBrushBlack, dbPrnX, dbPrnY)

            dbPrnX = 354.25 + Me.dbPrnLeft
            dbPrnY = 639 + Me.dbPrnTop
            ' Boxed disclosure notice to the right of the certification text. Its lines are placed
            ' one by one, 11 to 15 units apart, because DrawString is given a point rather than a
            ' layout rectangle and will not wrap.
            gr.DrawRectangle(Me.dbPenBlack, dbPrnX, dbPrnY, 240.625F, 143.75F)

            dbFontRptData = SwapFont(dbFontRptData, New Font("Arial", 7.3, FontStyle.Regular))
            dbPrnX = 360.5 + Me.dbPrnLeft
            dbPrnY = 648.375 + Me.dbPrnTop
            gr.DrawString("This agency is requesting both disclosure of", dbFontRptData, Me.dbBrushBlack, dbPrnX, dbPrnY)

            dbPrnX = 360.5 + Me.dbPrnLeft
            dbPrnY = 660.375 + Me.dbPrnTop
            gr.DrawString("information and payment of contributions that are", dbFontRptData, Me.dbBrushBlack, dbPrnX, dbPrnY)

            dbPrnX = 360.5 + Me.dbPrnLeft
            dbPrnY = 672.375 + Me.dbPrnTop
            gr.DrawString("necessary to accomplish the statutory purpose as", dbFontRptData, Me.dbBrushBlack, dbPrnX, dbPrnY)

            dbPrnX = 360.5 + Me.dbPrnLeft
            dbPrnY = 684.375 + Me.dbPrnTop
            gr.DrawString("outlined under 820 ILCS 405/100-3200.", dbFontRptData, Me.dbBrushBlack, dbPrnX, dbPrnY)

            dbPrnX = 360.5 + Me.dbPrnLeft
            dbPrnY = 698.375 + Me.dbPrnTop
            gr.DrawString("Disclosure of information and payment of", dbFontRptData, Me.dbBrushBlack, dbPrnX, dbPrnY)

            dbPrnX = 360.5 + Me.dbPrnLeft
            dbPrnY = 711.5 + Me.dbPrnTop
            gr.DrawString("contributions are REQUIRED.  Failure to provide", dbFontRptData, Me.dbBrushBlack, dbPrnX, dbPrnY)

            dbPrnX = 360.5 + Me.dbPrnLeft
            dbPrnY = 723.5 + Me.dbPrnTop
            gr.DrawString("information or pay contributions may result in this", dbFontRptData, Me.dbBrushBlack, dbPrnX, dbPrnY)

            dbPrnX = 360.5 + Me.dbPrnLeft
            dbPrnY = 738.625 + Me.dbPrnTop
            gr.DrawString("form not being processed and may result in", dbFontRptData, Me.dbBrushBlack, dbPrnX, dbPrnY)

            dbPrnX = 360.5 + Me.dbPrnLeft
            dbPrnY = 749.375 + Me.dbPrnTop
            gr.DrawString("statutorily prescribed sanctions, including", dbFontRptData, Me.dbBrushBlack, dbPrnX, dbPrnY)

            dbPrnX = 360.5 + Me.dbPrnLeft
            dbPrnY = 762.625 + Me.dbPrnTop
            gr.DrawString("penalties and/or interest.", dbFontRptData, Me.dbBrushBlack, dbPrnX, dbPrnY)

            ' --------------------------------------------------------------------
            dbPrnX = 127.625 + Me.dbPrnLeft
            dbPrnY = 708.125 + Me.dbPrnTop
            gr.DrawString("Signed", dbFontRptData, Me.dbBrushBlack, dbPrnX, dbPrnY)

            dbPrnX = 165.625 + Me.dbPrnLeft
            dbPrnY = 715 + Me.dbPrnTop
            ' Dotted signature line. The title, telephone and date lines below use the same pen,
            ' and all four end at offset 336.625 (for example 165.625 + 171).
            gr.DrawLine(dbPenMarkSmall, dbPrnX, dbPrnY, dbPrnX + 171, dbPrnY)

            dbPrnX = 127.625 + Me.dbPrnLeft
            dbPrnY = 729.125 + Me.dbPrnTop
            gr.DrawString("Title", dbFontRptData, Me.dbBrushBlack, dbPrnX, dbPrnY)

            dbPrnX = 155.625 + Me.dbPrnLeft
            dbPrnY = 736 + Me.dbPrnTop
            gr.DrawLine(dbPenMarkSmall, dbPrnX, dbPrnY, dbPrnX + 181, dbPrnY)

            dbPrnX = 127.625 + Me.dbPrnLeft
            dbPrnY = 752 + Me.dbPrnTop
            gr.DrawString("Telephone", dbFontRptData, Me.dbBrushBlack, dbPrnX, dbPrnY)

            dbPrnX = 175.625 + Me.dbPrnLeft
            dbPrnY = 760.125 + Me.dbPrnTop
            gr.DrawLine(dbPenMarkSmall, dbPrnX, dbPrnY, dbPrnX + 161, dbPrnY)

            dbFontRptData = SwapFont(dbFontRptData, New Font("Arial", 12, FontStyle.Regular))
            dbPrnX = 178.625 + Me.dbPrnLeft
            dbPrnY = 742.125 + Me.dbPrnTop
            ' Large parentheses frame the area-code slot. The telephone data later writes the area
            ' code between them and the rest of the number after the closing one.
            gr.DrawString("(", dbFontRptData, Me.dbBrushBlack, dbPrnX, dbPrnY)

            dbPrnX = 228.625 + Me.dbPrnLeft
            dbPrnY = 742.125 + Me.dbPrnTop
            gr.DrawString(")", dbFontRptData, Me.dbBrushBlack, dbPrnX, dbPrnY)

            dbFontRptData = SwapFont(dbFontRptData, New Font("Arial", 5, FontStyle.Regular))
            dbPrnX = 185 + Me.dbPrnLeft
            dbPrnY = 745.125 + Me.dbPrnTop
            gr.DrawString("AREA", dbFontRptData, Me.dbBrushBlack, dbPrnX, dbPrnY)

            dbPrnX = 185 + Me.dbPrnLeft
            dbPrnY = 752.125 + Me.dbPrnTop
            gr.DrawString("CODE", dbFontRptData, Me.dbBrushBlack, dbPrnX, dbPrnY)

            dbFontRptData = SwapFont(dbFontRptData, New Font("Arial", 7.3, FontStyle.Regular))
            dbPrnX = 127.625 + Me.dbPrnLeft
            dbPrnY = 774.25 + Me.dbPrnTop
            gr.DrawString("Date", dbFontRptData, Me.dbBrushBlack, dbPrnX, dbPrnY)

            dbPrnX = 155.625 + Me.dbPrnLeft
            dbPrnY = 781.125 + Me.dbPrnTop
            gr.DrawLine(dbPenMarkSmall, dbPrnX, dbPrnY, dbPrnX + 181, dbPrnY)

            dbFontRptData = SwapFont(dbFontRptData, New Font("Arial", 6.4, FontStyle.Italic))
            dbPrnX = 127.625 + Me.dbPrnLeft
            dbPrnY = 789.25 + Me.dbPrnTop
            gr.DrawString("This report MUST be signed by owner, partner, officer or authorized agent within the employing enterprise.", dbFontRptData, Me.dbBrushBlack, dbPrnX, dbPrnY)

            dbPrnX = 127.625 + Me.dbPrnLeft
            dbPrnY = 799.25 + Me.dbPrnTop
            gr.DrawString("If signed by any other person, a Power of Attorney must be on file.", dbFontRptData, Me.dbBrushBlack, dbPrnX, dbPrnY)

            dbPrnX = 305.625 + Me.dbPrnLeft
            dbPrnY = 811.25 + Me.dbPrnTop
            gr.DrawString("(See instructions)", dbFontRptData, Me.dbBrushBlack, dbPrnX, dbPrnY)

            ' --------------------------------------------------------------------
            dbPrnX = 120.625 + Me.dbPrnLeft
            dbPrnY = 824.25 + Me.dbPrnTop
            ' A thin rule across both blocks, 864 wide from 120.625 to 984.625, above the form
            ' revision footer.
            gr.DrawLine(dbPenBlueSolid, dbPrnX, dbPrnY, dbPrnX + 864, dbPrnY)

            dbFontRptData = SwapFont(dbFontRptData, New Font("Arial", 6, FontStyle.Regular))
            dbPrnX = 127.625 + Me.dbPrnLeft
            dbPrnY = 827.25 + Me.dbPrnTop
            gr.DrawString("UI-3/40 (Rev. 02/08)", dbFontRptData, Me.dbBrushBlack, dbPrnX, dbPrnY)

            ' Horizontal lines
            dbPrnX = 601.5 + Me.dbPrnLeft
            dbPrnY = 107.5625 + Me.dbPrnTop
            gr.DrawLine(dbPenBlueSolid, dbPrnX, dbPrnY, dbPrnX + 436.75F, dbPrnY)

            dbPrnX = 601.5 + Me.dbPrnLeft
            dbPrnY = 109.5625 + Me.dbPrnTop
            gr.DrawLine(dbPenBlueSolid, dbPrnX, dbPrnY, dbPrnX + 436.75F, dbPrnY)

            ' Vertical lines
            dbPrnX = 737.75 + Me.dbPrnLeft
            dbPrnY = 108.125 + Me.dbPrnTop
            ' Column dividers of the worker list: the SSN column runs to 737.75 and the name
            ' column to 911, with wages beyond. Both run 698.5 down to 806.625, just above the
            ' total box at 807.375.
            gr.DrawLine(dbPenBlueSolid, dbPrnX, dbPrnY, dbPrnX, dbPrnY + 698.5F)

            dbPrnX = 911 + Me.dbPrnLeft
            dbPrnY = 108.125 + Me.dbPrnTop
            gr.DrawLine(dbPenBlueSolid, dbPrnX, dbPrnY, dbPrnX, dbPrnY + 698.5F)

            ' Create Worker rows
            For i = 0 To 38
                ' 39 thin rules spaced 16.8 apart, from offset 170 down to 170 + 38 × 16.8 =
                ' 808.4. The data layer places worker i at TPos + 192 + i × 16.8, the same pitch,
                ' so each worker sits one ruled row below the previous one.
                dbPrnX = 602.75 + Me.dbPrnLeft
                dbPrnY = 170.0 + (i * 16.8) + Me.dbPrnTop
                gr.DrawLine(dbPenBlueSolid, dbPrnX, dbPrnY, dbPrnX + 436.75F, dbPrnY)
            Next i

            ' Mark lines
            dbPrnX = 643.5 + Me.dbPrnLeft
            dbPrnY = 175.25 + Me.dbPrnTop
            ' Dotted separators between the 3-, 2- and 4-digit SSN groups. Their placeholder
            ' headings 000, 00 and 0000 sit at 616.5, 659.5 and 692.5.
            gr.DrawLine(dbPenMarkSmall, dbPrnX, dbPrnY, dbPrnX, dbPrnY + 634.375F)

            dbPrnX = 681.5 + Me.dbPrnLeft
            dbPrnY = 175.25 + Me.dbPrnTop
            gr.DrawLine(dbPenMarkSmall, dbPrnX, dbPrnY, dbPrnX, dbPrnY + 634.375F)

            dbPrnX = 993.375 + Me.dbPrnLeft
            dbPrnY = 175.25 + Me.dbPrnTop
            ' Dotted separator between dollars and cents. Worker amounts put whole dollars
            ' right-aligned to LPos + 990 and cents from LPos + 996, on either side of this line.
            gr.DrawLine(dbPenMarkSmall, dbPrnX, dbPrnY, dbPrnX, dbPrnY + 649.375F)

            dbFontRptData = SwapFont(dbFontRptData, New Font("Arial", 6.2, FontStyle.Bold))
            dbPrnX = 612.5 + Me.dbPrnLeft
            dbPrnY = 110.0 + Me.dbPrnTop
            gr.DrawString("Worker's Social Security", dbFontRptData, Me.dbBrushBlack, dbPrnX, dbPrnY)

            dbPrnX = 630.5 + Me.dbPrnLeft
            dbPrnY = 120.0 + Me.dbPrnTop
            gr.DrawString("Account Number", dbFontRptData, Me.dbBrushBlack, dbPrnX, dbPrnY)

            dbPrnX = 775.625 + Me.dbPrnLeft
            dbPrnY = 110.0 + Me.dbPrnTop
            gr.DrawString("NAME OF WORKER", dbFontRptData, Me.dbBrushBlack, dbPrnX, dbPrnY)

            dbPrnX = 789.75 + Me.dbPrnLeft
            dbPrnY = 120.0 + Me.dbPrnTop
            gr.DrawString("(Type or Print)", dbFontRptData, Me.dbBrushBlack, dbPrnX, dbPrnY)

            dbPrnX = 935 + Me.dbPrnLeft
            dbPrnY = 110.0 + Me.dbPrnTop
            gr.DrawString("TOTAL Wages Paid", dbFontRptData, Me.dbBrushBlack, dbPrnX, dbPrnY)

            dbPrnX = 915 + Me.dbPrnLeft
            dbPrnY = 120.0 + Me.dbPrnTop
            gr.DrawString("(Include wages in excess of", dbFontRptData, Me.dbBrushBlack, dbPrnX, dbPrnY)

            dbPrnX = 915 + Me.dbPrnLeft
            dbPrnY = 130.0 + Me.dbPrnTop
            gr.DrawString("taxable wage base amount)", dbFontRptData, Me.dbBrushBlack, dbPrnX, dbPrnY)

            dbPrnX = 661.5 + Me.dbPrnLeft
            dbPrnY = 160.25 + Me.dbPrnTop
            gr.DrawString("8.", dbFontRptData, Me.dbBrushBlack, dbPrnX, dbPrnY)

            dbPrnX = 819 + Me.dbPrnLeft
            dbPrnY = 160.25 + Me.dbPrnTop
            gr.DrawString("9.", dbFontRptData, Me.dbBrushBlack, dbPrnX, dbPrnY)

            dbPrnX = 974 + Me.dbPrnLeft
            dbPrnY = 160.25 + Me.dbPrnTop
            gr.DrawString("10.", dbFontRptData, Me.dbBrushBlack, dbPrnX, dbPrnY)

            dbPrnX = 616.5 + Me.dbPrnLeft
            dbPrnY = 178.25 + Me.dbPrnTop
            gr.DrawString("000", dbFontRptData, Me.dbBrushBlack, dbPrnX, dbPrnY)

            dbPrnX = 659.5 + Me.dbPrnLeft
            dbPrnY = 178.25 + Me.dbPrnTop
            gr.DrawString("00", dbFontRptData, Me.dbBrushBlack, dbPrnX, dbPrnY)

            dbPrnX = 692.5 + Me.dbPrnLeft
            dbPrnY = 178.25 + Me.dbPrnTop
            gr.DrawString("0000", dbFontRptData, Me.dbBrushBlack, dbPrnX, dbPrnY)

            dbPrnX = 936 + Me.dbPrnLeft
            dbPrnY = 178.25 + Me.dbPrnTop
            gr.DrawString("Dollars", dbFontRptData, Me.dbBrushBlack, dbPrnX, dbPrnY)

            dbPrnX = 1006.25 + Me.dbPrnLeft
            dbPrnY = 178.25 + Me.dbPrnTop
            gr.DrawString("Cents", dbFontRptData, Me.dbBrushBlack, dbPrnX, dbPrnY)

            dbFontRptData = SwapFont(dbFontRptData, New Font("Arial", 6.2, FontStyle.Regular))
            dbPrnX = 602.375 + Me.dbPrnLeft
            dbPrnY = 812.25 + Me.dbPrnTop
            gr.DrawString("11.  TOTAL WAGES FOR THIS QUARTER", dbFontRptData, Me.dbBrushBlack, dbPrnX, dbPrnY)

            dbPrnX = 915 + Me.dbPrnLeft
            dbPrnY = 813 + Me.dbPrnTop
            gr.DrawString("$", dbFontRptData, Me.dbBrushBlack, dbPrnX, dbPrnY)

            dbPrnX = 911 + Me.dbPrnLeft
            dbPrnY = 807.375 + Me.dbPrnTop
            ' Thick box for the quarter total at the foot of the wages column, 129.375 wide and 16
            ' high.
            gr.DrawRectangle(dbPenBlueThick, dbPrnX, dbPrnY, 129.375F, 16)

            dbFontRptData = SwapFont(dbFontRptData, New Font("Arial", 6.2, FontStyle.Regular))
            dbPrnX = 660.0 + Me.dbPrnLeft
            dbPrnY = 830.5 + Me.dbPrnTop
            gr.DrawString("If more space is needed to list workers, use continuation sheets, Form UI-40A.", dbFontRptData, Me.dbBrushBlack, dbPrnX, dbPrnY)

        End If  ' Print Page Setup

        'Get Page#
        If tpPrArgs.IsDisplayed = True Or Me.dbPrnIsLast = True Or Me.dbPrnIsMiddle = True Then
            ' Data layer. It runs when the page is displayed or when either the middle or the last
            ' flag is set, independently of the form layer above. Each value is read with
            ' SelectSingleNode(...).InnerText, so every element named must exist in the report
            ' XML. SelectSingleNode returns Nothing for a missing element, and the InnerText
            ' access then throws.
            dbNodeValue = tpPrArgs.RpXML.SelectSingleNode("//WageList/LastPage").InnerText
            dbPrnX = Me.LPos + 980
            dbPrnY = Me.TPos + 55
            ' LastPage is drawn as read, in the 7-point font near the top right of the data
            ' origin.
            gr.DrawString(dbNodeValue, dbFontRptPosition, Me.dbBrushBlack, dbPrnX, dbPrnY)

            ' Company Name 
            dbNodeValue = tpPrArgs.RpXML.SelectSingleNode("//Company/Name").InnerText.ToUpper
            ' Data fields are placed from LPos and TPos. These were shifted on
            ' entry by the same 25 and 45 as the form's left and top, which keeps the data aligned
            ' with the form.
            dbPrnX = Me.LPos + 235.0F
            dbPrnY = Me.TPos + 120.0F
            gr.DrawString(dbNodeValue, Me.dbFontBold, Me.dbBrushBlack, dbPrnX, dbPrnY)

            ' Company address lines
            Dim dbCmpAddress As cPrAddress
            ' The address object is built from the Company node. This page uses its Lines2 array,
            ' and the continuation sheet uses its Lines array.
            dbCmpAddress = New cPrAddress(tpPrArgs.RpXML.SelectSingleNode("//Company"))
            ' GetUpperBound(0) of an empty array is -1, so the loop body does not run when there
            ' are no address lines.
            For i = 0 To dbCmpAddress.Lines2.GetUpperBound(0)
                ' The width-limited overload, given 280 and the bold font, returns the string that
                ' is actually drawn; the raw address line is never drawn directly.
                dbNodeValue = Me.DrawTextBoxString(dbCmpAddress.Lines2(i).ToUpper, 280, Me.dbFontBold)
                dbPrnX = Me.LPos + 235.0F
                dbPrnY = Me.TPos + 120.0F + ((Me.dbPrintedLineHeight + 5) * (i + 1))
                gr.DrawString(dbNodeValue, Me.dbFontBold, Me.dbBrushBlack, dbPrnX, dbPrnY)
            Next i

            ' State Account UI Number
            dbNodeValue = tpPrArgs.RpXML.SelectSingleNode("//Company/StateAccountUI").InnerText
            dbPrnX = Me.LPos + 155.0F
            dbPrnY = Me.TPos + 192.8F
            gr.DrawString(dbNodeValue, Me.dbFontBold, Me.dbBrushBlack, dbPrnX, dbPrnY)

            ' State Account Year
            dbNodeValue = tpPrArgs.RpXML.SelectSingleNode("//ReportPeriod/Year").InnerText.Substring(2, 2)
            ' Substring(2, 2) keeps the third and fourth characters of Year, so a four-digit year
            ' ABCD with quarter 3 prints as CD / 3. Year must have at least four characters, or
            ' Substring throws.
            dbNodeValue &= " / " & tpPrArgs.RpXML.SelectSingleNode("//ReportPeriod/Quarter").InnerText
            dbPrnX = Me.LPos + 280.0F
            dbPrnY = Me.TPos + 192.8F
            gr.DrawString(dbNodeValue, Me.dbFontBold, Me.dbBrushBlack, dbPrnX, dbPrnY)

            ' State Account Quarter Ended
            dbNodeValue = Format(CDate(tpPrArgs.RpXML.SelectSingleNode("//ReportPeriod/DateEnd").InnerText), gs_DATEFORMAT99)
            ' DateEnd is parsed by CDate under the current culture and reformatted with the shared
            ' gs_DATEFORMAT99 format string. Text that CDate cannot parse throws an
            ' InvalidCastException.
            dbPrnX = Me.LPos + 344.0F
            dbPrnY = Me.TPos + 192.8F
            gr.DrawString(dbNodeValue, Me.dbFontBold, Me.dbBrushBlack, dbPrnX, dbPrnY)

            ' Mark FEIN NUMBER
            dbNodeValue = tpPrArgs.RpXML.SelectSingleNode("//Company/FEIN").InnerText
            dbPrnX = Me.LPos + 430.0F
            ' Placed from dbPrnTop rather than TPos. Both received the same 45-unit shift, so this
            ' stays level with the other data only while the two origins move together.
            dbPrnY = Me.dbPrnTop + 235.0F
            gr.DrawString(dbNodeValue, Me.dbFontBold, Me.dbBrushBlack, dbPrnX, dbPrnY)

            'Month 1 employee count
            dbNodeValue = tpPrArgs.RpXML.SelectSingleNode("//EmployeeCount/Month1").InnerText
            dbPrnX = Me.LPos + 195.625F
            dbPrnY = Me.TPos + 335.0F
            gr.DrawString(dbNodeValue, Me.dbFontBold, Me.dbBrushBlack, dbPrnX, dbPrnY)

            'Month 2 employee count
            dbNodeValue = tpPrArgs.RpXML.SelectSingleNode("//EmployeeCount/Month2").InnerText
            dbPrnX = Me.LPos + 308.125F
            dbPrnY = Me.TPos + 335.0F
            gr.DrawString(dbNodeValue, Me.dbFontBold, Me.dbBrushBlack, dbPrnX, dbPrnY)

            'Month 3 employee count
            dbNodeValue = tpPrArgs.RpXML.SelectSingleNode("//EmployeeCount/Month3").InnerText
            dbPrnX = Me.LPos + 413.125F
            dbPrnY = Me.TPos + 335.0F
            gr.DrawString(dbNodeValue, Me.dbFontBold, Me.dbBrushBlack, dbPrnX, dbPrnY)

            ' Mark TOTAL WAGES PAID - TOTAL
            dbNodeValue = tpPrArgs.RpXML.SelectSingleNode("//UIData/UI_SubjectWages").InnerText
            ' Parsed to Decimal only to pick the contribution row further down; the text drawn is
            ' the raw string. CDec follows the current culture and throws if the text is not a
            ' number.
            dbPrnTotalWages = CDec(dbNodeValue)
            dbTotalWagesLen = gr.MeasureString(dbNodeValue, Me.dbFontBold).Width
            dbPrnX = Me.LPos + 590.0F - dbTotalWagesLen
            dbPrnY = Me.TPos + 365.0F
            gr.DrawString(dbNodeValue, Me.dbFontBold, Me.dbBrushBlack, dbPrnX, dbPrnY)

            ' Mark Less WAGES in excess 
            dbNodeValue = tpPrArgs.RpXML.SelectSingleNode("//UIData/UI_ExcessWages").InnerText
            dbTotalWagesLen = gr.MeasureString(dbNodeValue, Me.dbFontBold).Width
            dbPrnX = Me.LPos + 590.0F - dbTotalWagesLen
            dbPrnY = Me.TPos + 389.0F
            gr.DrawString(dbNodeValue, Me.dbFontBold, Me.dbBrushBlack, dbPrnX, dbPrnY)

            ' Mark TAXABLE WAGES
            dbNodeValue = tpPrArgs.RpXML.SelectSingleNode("//UIData/UI_TaxableWages").InnerText
            dbTotalWagesLen = gr.MeasureString(dbNodeValue, Me.dbFontBold).Width
            dbPrnX = Me.LPos + 590.0F - dbTotalWagesLen
            dbPrnY = Me.TPos + 413.0F
            gr.DrawString(dbNodeValue, Me.dbFontBold, Me.dbBrushBlack, dbPrnX, dbPrnY)

            ' Mark CONTRIBUTION DUE
            dbNodeValue = tpPrArgs.RpXML.SelectSingleNode("//UIData/UI_TaxDue").InnerText
            dbTotalWagesLen = gr.MeasureString(dbNodeValue, Me.dbFontBold).Width
            dbPrnX = Me.LPos + 590.0F - dbTotalWagesLen
            ' The threshold matches the form's 5A and 5B labels. Subject wages of 49999.99 put the
            ' amount on the 5A row at TPos + 437; exactly 50000 or more puts it on the 5B row at
            ' TPos + 461.
            If dbPrnTotalWages < 50000 Then
                dbPrnY = Me.TPos + 437.0F
            Else
                dbPrnY = Me.TPos + 461.0F
            End If
            gr.DrawString(dbNodeValue, Me.dbFontBold, Me.dbBrushBlack, dbPrnX, dbPrnY)

            ' Mark ADD INTEREST
            dbNodeValue = tpPrArgs.RpXML.SelectSingleNode("//UIData/UI_Interest").InnerText
            dbTotalWagesLen = gr.MeasureString(dbNodeValue, Me.dbFontBold).Width
            dbPrnX = Me.LPos + 590.0F - dbTotalWagesLen
            dbPrnY = Me.TPos + 490.0F
            gr.DrawString(dbNodeValue, Me.dbFontBold, Me.dbBrushBlack, dbPrnX, dbPrnY)

            ' Mark ADD PENALTY
            dbNodeValue = tpPrArgs.RpXML.SelectSingleNode("//UIData/UI_Penalty").InnerText
            dbTotalWagesLen = gr.MeasureString(dbNodeValue, Me.dbFontBold).Width
            dbPrnX = Me.LPos + 590.0F - dbTotalWagesLen
            dbPrnY = Me.TPos + 514.0F
            gr.DrawString(dbNodeValue, Me.dbFontBold, Me.dbBrushBlack, dbPrnX, dbPrnY)

            ' Mark ADD PREVIOUS UNDERPAYMENT
            dbNodeValue = tpPrArgs.RpXML.SelectSingleNode("//UIData/UI_Underpayment").InnerText
            dbTotalWagesLen = gr.MeasureString(dbNodeValue, Me.dbFontBold).Width
            dbPrnX = Me.LPos + 590.0F - dbTotalWagesLen
            dbPrnY = Me.TPos + 538.0F
            gr.DrawString(dbNodeValue, Me.dbFontBold, Me.dbBrushBlack, dbPrnX, dbPrnY)

            ' Mark DEDUCT PREVIOUS OVERPAYMENT
            dbNodeValue = tpPrArgs.RpXML.SelectSingleNode("//UIData/UI_Overpayment").InnerText
            dbTotalWagesLen = gr.MeasureString(dbNodeValue, Me.dbFontBold).Width
            dbPrnX = Me.LPos + 590.0F - dbTotalWagesLen
            dbPrnY = Me.TPos + 567.0F
            gr.DrawString(dbNodeValue, Me.dbFontBold, Me.dbBrushBlack, dbPrnX, dbPrnY)

            ' Mark TOTAL PAYMENT DUE
            dbNodeValue = tpPrArgs.RpXML.SelectSingleNode("//UIData/UI_AmountDue").InnerText
            dbTotalWagesLen = gr.MeasureString(dbNodeValue, Me.dbFontBold).Width
            dbPrnX = Me.LPos + 590.0F - dbTotalWagesLen
            dbPrnY = Me.TPos + 601.0F
            gr.DrawString(dbNodeValue, Me.dbFontBold, Me.dbBrushBlack, dbPrnX, dbPrnY)

            ' Mark Signatory Title
            dbNodeValue = tpPrArgs.RpXML.SelectSingleNode("//Signatory/Title").InnerText
            dbPrnX = Me.dbPrnLeft + 160.625F
            dbPrnY = Me.dbPrnTop + 721.0F
            ' The title passes through the width-limited overload with 181, the length of the
            ' dotted title line, before it is drawn.
            gr.DrawString(Me.DrawTextBoxString(dbNodeValue, 181, Me.dbFontBold), Me.dbFontBold, Me.dbBrushBlack, dbPrnX, dbPrnY)

            ' Mark Signatory Telephone
            dbNodeValue = tpPrArgs.RpXML.SelectSingleNode("//Signatory/Telephone").InnerText
            ' A blank or whitespace-only telephone skips both parts. A non-blank value must have
            ' at least 14 characters: characters 1 to 3 go between the printed parentheses and
            ' characters 5 to 13 after them. A shorter value makes Substring throw.
            If dbNodeValue.Trim <> "" Then
                Dim dbNodeValue1 As String = dbNodeValue.Substring(1, 3)
                dbPrnX = Me.LPos + 205.625F
                dbPrnY = Me.TPos + 745.125F
                gr.DrawString(dbNodeValue1, Me.dbFontBold, Me.dbBrushBlack, dbPrnX, dbPrnY)

                Dim dbNodeValue2 As String = dbNodeValue.Substring(5, 9)
                ' The area code is placed from LPos and the rest of the number from dbPrnLeft.
                ' Both origins got the same shift on entry, which keeps the two parts in line.
                dbPrnX = Me.dbPrnLeft + 233.625F
                dbPrnY = Me.TPos + 745.125F
                gr.DrawString(dbNodeValue2, Me.dbFontBold, Me.dbBrushBlack, dbPrnX, dbPrnY)
            End If

            Dim dbWagesNode As Xml.XmlNode

            Dim dbPrnWageX As Single
            Dim dbPrnWageY As Single

            Dim dbWageData As String
            Dim dbWageWhole As String
            Dim dbWageFraction As String

            ' Nothing in the loop limits the worker count. Each further Employee node of this page
            ' is drawn 16.8 lower than the one before.
            i = 0   '' Initialize worker row
            For Each dbWagesNode In xnReport.SelectNodes("Employee")
                ' For example, the third worker (i = 2) is drawn at TPos + 192 + 33.6 = TPos +
                ' 225.6.
                dbPrnWageY = (Me.TPos + 192.0F) + (i * 16.8)   '16.8 worker rows

                'Mark SSN
                dbNodeValue = dbWagesNode.SelectSingleNode("SSAN").InnerText()
                ' An SSN is drawn only if it is 11 characters long after trimming. Characters 0-2,
                ' 4-5 and 7-10 are taken, skipping positions 3 and 6, so a value laid out as
                ' AAA-BB-CCCC yields AAA, BB and CCCC. Any other length leaves the SSN cells
                ' empty.
                If dbNodeValue.Trim.Length = 11 Then
                    dbPrnWageX = Me.dbPrnLeft + 616.5F   ' 8.
                    gr.DrawString(dbNodeValue.Substring(0, 3), dbFontRptPosition, Me.dbBrushBlack, dbPrnWageX, dbPrnWageY)

                    dbPrnWageX = Me.dbPrnLeft + 659.5F
                    gr.DrawString(dbNodeValue.Substring(4, 2), dbFontRptPosition, Me.dbBrushBlack, dbPrnWageX, dbPrnWageY)

                    dbPrnWageX = Me.dbPrnLeft + 692.5F
                    gr.DrawString(dbNodeValue.Substring(7, 4), dbFontRptPosition, Me.dbBrushBlack, dbPrnWageX, dbPrnWageY)
                End If

                ' Mark Worker NAME
                dbNodeValue = dbWagesNode.SelectSingleNode("FirstName").InnerText() & " "
                ' The name is the first name and a space, then the middle initial and a period
                ' when MiddleName is not empty, then the last name. First, M, Last becomes First
                ' M. Last; an empty middle name gives First Last. The MiddleName element must be
                ' present even when it is empty.
                If dbWagesNode.SelectSingleNode("MiddleName").InnerText().Length > 0 Then
                    dbNodeValue &= dbWagesNode.SelectSingleNode("MiddleName").InnerText().Substring(0, 1) & ". "
                End If
                dbNodeValue &= dbWagesNode.SelectSingleNode("LastName").InnerText
                dbPrnWageX = Me.LPos + 750.0F
                gr.DrawString(dbNodeValue, dbFontRptPosition, Me.dbBrushBlack, dbPrnWageX, dbPrnWageY)

                dbWageData = dbWagesNode.SelectSingleNode("UIWages").InnerText

                'Mark Total Pay Amount THOUSANDS + same for YTD amount
                j = dbWageData.IndexOf(".")
                ' Splits the wage text at the first period: 1234.50 gives j = 4, whole part 1234
                ' and cents 50. The text must hold a period followed by at least two characters;
                ' with no period j is -1 and Substring(0, -1) throws.
                dbWageWhole = dbWageData.Substring(0, j)
                dbTotalWagesLen = gr.MeasureString(dbWageWhole, dbFontRptPosition).Width
                ' Whole dollars are right-aligned to LPos + 990 using the 7-point font's measured
                ' width. Cents start at a fixed LPos + 996.
                dbPrnWageX = Me.LPos + 990.0F - dbTotalWagesLen
                gr.DrawString(dbWageWhole, dbFontRptPosition, Me.dbBrushBlack, dbPrnWageX, dbPrnWageY)

                ' Mark Total Pay Amount CENTS + same for YTD amount
                dbWageFraction = dbWageData.Substring(j + 1, 2)
                dbPrnWageX = Me.LPos + 996.0F
                gr.DrawString(dbWageFraction, dbFontRptPosition, Me.dbBrushBlack, dbPrnWageX, dbPrnWageY)

                i += 1  ' Next worker row
            Next

            ' Mark total wages paid
            dbPrnWageY = Me.TPos + 812.4F
            dbNodeValue = tpPrArgs.RpXML.SelectSingleNode("//UIData/UI_SubjectWages").InnerText
            j = dbNodeValue.IndexOf(".")
            dbWageWhole = dbNodeValue.Substring(0, j)
            dbTotalWagesLen = gr.MeasureString(dbWageWhole, dbFontRptPosition).Width
            dbPrnWageX = Me.LPos + 990.0F - dbTotalWagesLen
            gr.DrawString(dbWageWhole, dbFontRptPosition, Me.dbBrushBlack, dbPrnWageX, dbPrnWageY)

            ' Mark CENTS Same as prev (YTD NOT APPLICABLE)
            dbWageFraction = dbNodeValue.Substring(j + 1, 2)
            dbPrnWageX = Me.LPos + 996.0F
            gr.DrawString(dbWageFraction, dbFontRptPosition, Me.dbBrushBlack, dbPrnWageX, dbPrnWageY)

        End If  ' Last/Display page

        ' Disposes the last form font, which is still Nothing (so nothing happens) when the form
        ' layer did not run. Then it disposes the objects created at the top of the method.
        dbFontRptData = SwapFont(dbFontRptData, Nothing)
        dbFontRptPosition.Dispose()
        dbPenBlueSolid.Dispose()
        dbPenBlueThick.Dispose()
        dbPenMarkSmall.Dispose()
        dbBrushHighlight.Dispose()

        ' Only clears the local reference; the caller's Graphics object is left untouched.
        gr = Nothing

    End Sub
#End Region

#Region "   Print Continuation Page"
    ''' <summary>
    ''' Draws a continuation sheet: a header with account number, employer, quarter end, page number
    ''' and plant code, then one row per worker on this page and the page's own wage total. The flow
    ''' mirrors printFirstPage: shift the origins, leave through NoPermission if not ready, draw the
    ''' form when displayed or first, then fill in data when displayed, middle or last.
    ''' </summary>
    Friend Sub printContinuationPage(ByVal xnReport As Xml.XmlNode)
        ' The vertical shift here is 44, one less than the first page's 45. It is also written
        ' back to the inherited fields, so repeated calls on the same instance keep moving the
        ' origin.
        Me.dbPrnLeft = Me.dbPrnLeft - 25.0F
        Me.dbPrnTop = Me.dbPrnTop - 44.0F

        Me.LPos = Me.LPos - 25.0F
        Me.TPos = Me.TPos - 44.0F

        Dim i As Integer
        Dim j As Integer

        Dim dbPrnX As Single
        Dim dbPrnY As Single
        Dim dbNodeValue As String

        Dim dbFontRptPosition As Font
        Dim dbFontRptData As Font = Nothing

        Dim dbPenBlueSolid As New Pen(Color.Black)
        Dim dbPenBlueThick As New Pen(Color.Black)
        ' The only coloured pen; it is used just for the worker-row rules.
        Dim dbPenPurpleSolid As New Pen(Color.MediumSlateBlue)

        ' Thick rules on this sheet are 2 wide, compared with 3 on the first page.
        dbPenBlueThick.Width = 2
        dbFontRptPosition = New Font(Me.dbFontBold.Name, 7, FontStyle.Bold)

        Dim gr As Graphics = tpPrArgs.Graphics

        ' Same early exit as the first page: the no-permission message replaces both layers, and
        ' only the objects created so far are disposed. dbFontRptData is still Nothing at this
        ' point.
        If Not Me.dbPrnReady Then
            dbPrnY = Me.DrawTextBoxString("", "", "None")
            dbPrnX = Me.LPos
            Me.NoPermission(dbPrnX, dbPrnY)
            dbFontRptPosition.Dispose()
            dbPenBlueSolid.Dispose()
            dbPenBlueThick.Dispose()
            dbPenPurpleSolid.Dispose()
            Exit Sub
        End If

        If tpPrArgs.IsDisplayed = True Or dbPrnIsFirst = True Then

            dbFontRptData = SwapFont(dbFontRptData, New Font("Arial", 6.7, FontStyle.Regular))
            ' Form layer of the continuation sheet, with every offset taken from the shifted
            ' dbPrnLeft and dbPrnTop. Full-width rules are 794 long from 26, ending at 820.
            dbPrnX = Me.dbPrnLeft + 32.0F
            dbPrnY = Me.dbPrnTop + 73.0F
            gr.DrawString("UI-40A (Rev 5/98)", dbFontRptData, Me.dbBrushBlack, dbPrnX, dbPrnY)

            dbPrnX = Me.dbPrnLeft + 32.0F
            dbPrnY = Me.dbPrnTop + 84.0F
            gr.DrawString("IL 427-0380", dbFontRptData, Me.dbBrushBlack, dbPrnX, dbPrnY)

            dbPrnX = Me.dbPrnLeft + 32.0F
            dbPrnY = Me.dbPrnTop + 96.0F
            gr.DrawString("Stock No. 4292", dbFontRptData, Me.dbBrushBlack, dbPrnX, dbPrnY)
            ' -------------------------------------------------------------------
            ' Department name
            dbFontRptData = SwapFont(dbFontRptData, New Font("Arial", 7.6, FontStyle.Bold))
            dbPrnX = Me.dbPrnLeft + 399.0F
            dbPrnY = Me.dbPrnTop + 72.0F
            gr.DrawString("ILLINOIS", dbFontRptData, Me.dbBrushBlack, dbPrnX, dbPrnY)

            dbPrnX = Me.dbPrnLeft + 265.0F
            dbPrnY = Me.dbPrnTop + 85.0F
            gr.DrawString("EMPLOYER'S REPORT OF WAGES PAID TO EACH WORKER", dbFontRptData, Me.dbBrushBlack, dbPrnX, dbPrnY)
            dbPrnX = Me.dbPrnLeft + 362.0F
            dbPrnY = Me.dbPrnTop + 98.0F
            gr.DrawString("CONTINUATION SHEET", dbFontRptData, Me.dbBrushBlack, dbPrnX, dbPrnY)

            dbFontRptData = SwapFont(dbFontRptData, New Font("Arial", 7.3, FontStyle.Regular))
            dbPrnX = Me.dbPrnLeft + 630.0F
            dbPrnY = Me.dbPrnTop + 83.0F
            gr.DrawString("Department of Employment Security", dbFontRptData, Me.dbBrushBlack, dbPrnX, dbPrnY)

            dbFontRptData = SwapFont(dbFontRptData, New Font("Arial", 7.6, FontStyle.Bold))
            dbPrnX = Me.dbPrnLeft + 674.0F
            dbPrnY = Me.dbPrnTop + 98.0F
            gr.DrawString("REVENUE BUREAU", dbFontRptData, Me.dbBrushBlack, dbPrnX, dbPrnY)
            '-------------------------------------------------------------------

            dbPrnX = Me.dbPrnLeft + 26.0F
            dbPrnY = Me.dbPrnTop + 128.0F
            gr.DrawLine(dbPenBlueThick, dbPrnX, dbPrnY, dbPrnX + 794, dbPrnY)

            dbFontRptData = SwapFont(dbFontRptData, New Font("Arial", 7.5, FontStyle.Bold))
            dbPrnX = Me.dbPrnLeft + 32.0F
            dbPrnY = Me.dbPrnTop + 137.0F
            gr.DrawString("ACCOUNT NUMBER", dbFontRptData, Me.dbBrushBlack, dbPrnX, dbPrnY)

            dbPrnX = Me.dbPrnLeft + 142.0F
            dbPrnY = Me.dbPrnTop + 148.0F
            gr.DrawLine(dbPenBlueThick, dbPrnX, dbPrnY, dbPrnX + 199, dbPrnY)

            dbPrnX = Me.dbPrnLeft + 26.0F
            dbPrnY = Me.dbPrnTop + 292.0F
            gr.DrawLine(dbPenBlueThick, dbPrnX, dbPrnY, dbPrnX + 794, dbPrnY)

            dbPrnX = Me.dbPrnLeft + 506.0F
            dbPrnY = Me.dbPrnTop + 128.0F
            ' A vertical rule at 506 splits the header into the employer box on the left and the
            ' date, page and plant-code boxes on the right. It runs from 128 to 293, just past the
            ' rule at 292.
            gr.DrawLine(dbPenBlueThick, dbPrnX, dbPrnY, dbPrnX, dbPrnY + 165)

            dbFontRptData = SwapFont(dbFontRptData, New Font("Arial", 7.1, FontStyle.Bold))
            dbPrnX = Me.dbPrnLeft + 101.0F
            dbPrnY = Me.dbPrnTop + 251.0F
            gr.DrawString("Enter here employer's name, address and Illinois Unemployment", dbFontRptData, Me.dbBrushBlack, dbPrnX, dbPrnY)
            dbPrnX = Me.dbPrnLeft + 101.0F
            dbPrnY = Me.dbPrnTop + 264.0F
            gr.DrawString("Insurance Account No. exactly as shown on top of Form UI-3/40.", dbFontRptData, Me.dbBrushBlack, dbPrnX, dbPrnY)
            '-------------------------------------------------------------------

            dbPrnX = Me.dbPrnLeft + 508.0F
            dbPrnY = Me.dbPrnTop + 166.0F
            ' The rule at 166 closes the date and page boxes across the right side of the header.
            gr.DrawLine(dbPenBlueThick, dbPrnX, dbPrnY, dbPrnX + 315, dbPrnY)

            dbFontRptData = SwapFont(dbFontRptData, New Font("Arial", 6.4, FontStyle.Regular))
            dbPrnX = Me.dbPrnLeft + 512.0F
            dbPrnY = Me.dbPrnTop + 134.0F
            gr.DrawString("Date", dbFontRptData, Me.dbBrushBlack, dbPrnX, dbPrnY)

            dbPrnX = Me.dbPrnLeft + 512.0F
            dbPrnY = Me.dbPrnTop + 142.0F
            gr.DrawString("Quarter", dbFontRptData, Me.dbBrushBlack, dbPrnX, dbPrnY)

            dbPrnX = Me.dbPrnLeft + 512.0F
            dbPrnY = Me.dbPrnTop + 151.0F
            gr.DrawString("Ended", dbFontRptData, Me.dbBrushBlack, dbPrnX, dbPrnY)
            '-------------------------------------------------------------------

            dbPrnX = Me.dbPrnLeft + 687.0F
            dbPrnY = Me.dbPrnTop + 128.0F
            gr.DrawLine(dbPenBlueThick, dbPrnX, dbPrnY, dbPrnX, dbPrnY + 38)

            dbFontRptData = SwapFont(dbFontRptData, New Font("Arial", 6.4, FontStyle.Regular))
            dbPrnX = Me.dbPrnLeft + 691.0F
            dbPrnY = Me.dbPrnTop + 134.0F
            gr.DrawString("Page", dbFontRptData, Me.dbBrushBlack, dbPrnX, dbPrnY)

            dbPrnX = Me.dbPrnLeft + 691.0F
            dbPrnY = Me.dbPrnTop + 142.0F
            gr.DrawString("Number", dbFontRptData, Me.dbBrushBlack, dbPrnX, dbPrnY)
            '-------------------------------------------------------------------

            dbFontRptData = SwapFont(dbFontRptData, New Font("Arial", 7.5, FontStyle.Bold Or FontStyle.Italic))
            dbPrnX = Me.dbPrnLeft + 512.0F
            dbPrnY = Me.dbPrnTop + 186.0F
            gr.DrawString("READ INSTRUCTIONS", dbFontRptData, Me.dbBrushBlack, dbPrnX, dbPrnY)

            dbFontRptData = SwapFont(dbFontRptData, New Font("Arial", 7.2, FontStyle.Bold Or FontStyle.Italic))
            dbPrnX = Me.dbPrnLeft + 512.0F
            dbPrnY = Me.dbPrnTop + 212.0F
            gr.DrawString("Double space if possible.", dbFontRptData, Me.dbBrushBlack, dbPrnX, dbPrnY)

            dbFontRptData = SwapFont(dbFontRptData, New Font("Arial", 7.5, FontStyle.Bold))
            dbPrnX = Me.dbPrnLeft + 512.0F
            dbPrnY = Me.dbPrnTop + 250.0F
            gr.DrawString("FORM UI-3/40 MUST accompany this form.", dbFontRptData, Me.dbBrushBlack, dbPrnX, dbPrnY)
            '-------------------------------------------------------------------
            dbPrnX = Me.dbPrnLeft + 709.0F
            dbPrnY = Me.dbPrnTop + 166.0F
            ' The plant-code box has a vertical side at 709, from 166 to 244, and a bottom rule at
            ' 244 running out to 821.
            gr.DrawLine(dbPenBlueThick, dbPrnX, dbPrnY, dbPrnX, dbPrnY + 78)

            dbPrnX = Me.dbPrnLeft + 709.0F
            dbPrnY = Me.dbPrnTop + 244.0F
            gr.DrawLine(dbPenBlueThick, dbPrnX, dbPrnY, dbPrnX + 112, dbPrnY)

            dbFontRptData = SwapFont(dbFontRptData, New Font("Arial", 7.2, FontStyle.Bold))
            dbPrnX = Me.dbPrnLeft + 731.0F
            dbPrnY = Me.dbPrnTop + 172.0F
            gr.DrawString("PLANT CODE", dbFontRptData, Me.dbBrushBlack, dbPrnX, dbPrnY)
            dbPrnX = Me.dbPrnLeft + 715.0F
            dbPrnY = Me.dbPrnTop + 223.0F
            gr.DrawString("No. ______________", dbFontRptData, Me.dbBrushBlack, dbPrnX, dbPrnY)

            '' Heading line for worker list
            dbPrnX = Me.dbPrnLeft + 26.0F
            dbPrnY = Me.dbPrnTop + 357.0F
            gr.DrawLine(dbPenBlueThick, dbPrnX, dbPrnY, dbPrnX + 794, dbPrnY)

            dbPrnX = Me.dbPrnLeft + 224.0F
            dbPrnY = Me.dbPrnTop + 292.0F
            ' Column rules at 224 and 512 run 696 down, from 292 to 988, one unit above the footer
            ' rule at 989. They divide the SSN, name and wages columns.
            gr.DrawLine(dbPenBlueThick, dbPrnX, dbPrnY, dbPrnX, dbPrnY + 696)

            dbPrnX = Me.dbPrnLeft + 512.0F
            dbPrnY = Me.dbPrnTop + 292.0F
            gr.DrawLine(dbPenBlueThick, dbPrnX, dbPrnY, dbPrnX, dbPrnY + 696)

            dbFontRptData = SwapFont(dbFontRptData, New Font("Arial", 7.5, FontStyle.Bold))
            dbPrnX = Me.dbPrnLeft + 65.0F   ' 8.
            dbPrnY = Me.dbPrnTop + 302.0F
            gr.DrawString("Workers Social Security", dbFontRptData, Me.dbBrushBlack, dbPrnX, dbPrnY)
            dbPrnX = Me.dbPrnLeft + 82.0F
            dbPrnY = Me.dbPrnTop + 314.0F
            gr.DrawString("Account Number", dbFontRptData, Me.dbBrushBlack, dbPrnX, dbPrnY)
            dbPrnX = Me.dbPrnLeft + 120.0F
            dbPrnY = Me.dbPrnTop + 327.0F
            gr.DrawString("8", dbFontRptData, Me.dbBrushBlack, dbPrnX, dbPrnY)
            dbPrnX = Me.dbPrnLeft + 63.0F
            dbPrnY = Me.dbPrnTop + 340.0F
            gr.DrawString("000", dbFontRptData, Me.dbBrushBlack, dbPrnX, dbPrnY)
            dbPrnX = Me.dbPrnLeft + 118.0F
            dbPrnY = Me.dbPrnTop + 340.0F
            gr.DrawString("00", dbFontRptData, Me.dbBrushBlack, dbPrnX, dbPrnY)
            dbPrnX = Me.dbPrnLeft + 155.0F
            dbPrnY = Me.dbPrnTop + 340.0F
            gr.DrawString("0000", dbFontRptData, Me.dbBrushBlack, dbPrnX, dbPrnY)

            dbPrnX = Me.dbPrnLeft + 315.0F   ' 9.
            dbPrnY = Me.dbPrnTop + 302.0F
            gr.DrawString("NAME OF WORKER", dbFontRptData, Me.dbBrushBlack, dbPrnX, dbPrnY)
            dbPrnX = Me.dbPrnLeft + 332.0F
            dbPrnY = Me.dbPrnTop + 314.0F
            gr.DrawString("(Type or Print)", dbFontRptData, Me.dbBrushBlack, dbPrnX, dbPrnY)
            dbPrnX = Me.dbPrnLeft + 364.0F
            dbPrnY = Me.dbPrnTop + 327.0F
            gr.DrawString("9", dbFontRptData, Me.dbBrushBlack, dbPrnX, dbPrnY)
            dbPrnX = Me.dbPrnLeft + 231.0F
            dbPrnY = Me.dbPrnTop + 340.0F
            gr.DrawString("(First and Initial)", dbFontRptData, Me.dbBrushBlack, dbPrnX, dbPrnY)
            dbPrnX = Me.dbPrnLeft + 475.0F
            dbPrnY = Me.dbPrnTop + 340.0F
            gr.DrawString("(Last)", dbFontRptData, Me.dbBrushBlack, dbPrnX, dbPrnY)

            dbPrnX = Me.dbPrnLeft + 540.0F   ' 10.
            dbPrnY = Me.dbPrnTop + 302.0F
            gr.DrawString("TOTAL Wages Paid", dbFontRptData, Me.dbBrushBlack, dbPrnX, dbPrnY)
            dbPrnX = Me.dbPrnLeft + 518.0F
            dbPrnY = Me.dbPrnTop + 314.0F
            gr.DrawString("(Include Non-Taxable Wages)", dbFontRptData, Me.dbBrushBlack, dbPrnX, dbPrnY)
            dbPrnX = Me.dbPrnLeft + 586.0F
            dbPrnY = Me.dbPrnTop + 327.0F
            gr.DrawString("10", dbFontRptData, Me.dbBrushBlack, dbPrnX, dbPrnY)
            dbPrnX = Me.dbPrnLeft + 516.0F
            dbPrnY = Me.dbPrnTop + 340.0F
            gr.DrawString("Dollars", dbFontRptData, Me.dbBrushBlack, dbPrnX, dbPrnY)
            dbPrnX = Me.dbPrnLeft + 635.0F
            dbPrnY = Me.dbPrnTop + 340.0F
            gr.DrawString("Cents", dbFontRptData, Me.dbBrushBlack, dbPrnX, dbPrnY)

            ' Create Worker rows
            For i = 0 To 16
                ' 17 row rules at 399 + 34.5 × i, from 399 down to 951. Each is drawn as three
                ' segments (27 to 211, 238 to 502 and 522 to 762) that stay clear of the column
                ' rules at 224 and 512.
                dbPrnY = Me.dbPrnTop + 399.0F + (i * 34.5)
                dbPrnX = Me.dbPrnLeft + 27.0F
                gr.DrawLine(dbPenPurpleSolid, dbPrnX, dbPrnY, dbPrnX + 184, dbPrnY)

                dbPrnX = Me.dbPrnLeft + 238.0F
                gr.DrawLine(dbPenPurpleSolid, dbPrnX, dbPrnY, dbPrnX + 264, dbPrnY)

                dbPrnX = Me.dbPrnLeft + 522.0F
                gr.DrawLine(dbPenPurpleSolid, dbPrnX, dbPrnY, dbPrnX + 240, dbPrnY)
            Next i

            dbPrnX = Me.dbPrnLeft + 26.0F
            dbPrnY = Me.dbPrnTop + 989.0F
            gr.DrawLine(dbPenBlueThick, dbPrnX, dbPrnY, dbPrnX + 794, dbPrnY)

            dbPrnX = Me.dbPrnLeft + 26.0F
            dbPrnY = Me.dbPrnTop + 1029.0F
            gr.DrawLine(dbPenBlueThick, dbPrnX, dbPrnY, dbPrnX + 794, dbPrnY)

            dbPrnX = Me.dbPrnLeft + 493.0F
            dbPrnY = Me.dbPrnTop + 989.0F
            gr.DrawLine(dbPenBlueThick, dbPrnX, dbPrnY, dbPrnX, dbPrnY + 39)

            dbFontRptData = SwapFont(dbFontRptData, New Font("Arial", 7.3, FontStyle.Bold))
            ' The underscores form the blank for the page total that the data layer writes.
            dbNodeValue = "11.  Total Wages Listed on this Page ______________________________________________"
            dbPrnX = Me.dbPrnLeft + 30.0F
            dbPrnY = Me.dbPrnTop + 1012.0F
            gr.DrawString(dbNodeValue, dbFontRptData, Me.dbBrushBlack, dbPrnX, dbPrnY)

            dbPrnX = Me.dbPrnLeft + 500.0F
            dbPrnY = Me.dbPrnTop + 1012.0F
            gr.DrawString("$", dbFontRptData, Me.dbBrushBlack, dbPrnX, dbPrnY)
            '-------------------------------------------------------------------

        End If  ' Print master page

        ' Mark data from XML

        If tpPrArgs.IsDisplayed = True Or dbPrnIsLast = True Or dbPrnIsMiddle = True Then
            ' Mark account number
            dbNodeValue = tpPrArgs.RpXML.SelectSingleNode("//Company/StateAccountUI").InnerText
            ' Data layer of the continuation sheet. Unlike the first page, it uses the shared bold
            ' font for every value, worker rows included.
            dbPrnX = Me.LPos + 185.0F
            dbPrnY = Me.TPos + 131.0F
            gr.DrawString(dbNodeValue, Me.dbFontBold, Me.dbBrushBlack, dbPrnX, dbPrnY)

            ' Get row height
            Dim drSize As SizeF = gr.MeasureString("X", Me.dbFontBold)
            Dim dbLineHeight As Single = drSize.Height

            ' Mark company name
            dbPrnX = Me.LPos + 55.0F
            dbPrnY = Me.TPos + 165.0F
            dbNodeValue = tpPrArgs.RpXML.SelectSingleNode("//Company/Name").InnerText.ToUpper
            ' The company name is upper-cased and passed through the width-limited overload with
            ' 440, the same width used for each address line below.
            dbNodeValue = Me.DrawTextBoxString(dbNodeValue.ToUpper, 440, Me.dbFontBold)
            gr.DrawString(dbNodeValue, Me.dbFontBold, Me.dbBrushBlack, dbPrnX, dbPrnY)

            ' Mark company address
            Dim dbCmpAddress As cPrAddress
            dbCmpAddress = New cPrAddress(tpPrArgs.RpXML.SelectSingleNode("//Company"))
            ' Uses the Lines array, where the first page uses Lines2. Lines step by the printed
            ' line height alone, with no extra 5: at height 12 the first address line lands at
            ' TPos + 177 and the second at TPos + 189.
            For i = 0 To dbCmpAddress.Lines.GetUpperBound(0)
                dbNodeValue = Me.DrawTextBoxString(dbCmpAddress.Lines(i).ToUpper, 440, Me.dbFontBold)
                dbPrnX = Me.LPos + 55.0F
                dbPrnY = Me.TPos + 165.0F + (Me.dbPrintedLineHeight * (i + 1))
                gr.DrawString(dbNodeValue, Me.dbFontBold, Me.dbBrushBlack, dbPrnX, dbPrnY)
            Next i

            ' Mark End quarter
            dbNodeValue = Format(CDate(tpPrArgs.RpXML.SelectSingleNode("//ReportPeriod/DateEnd").InnerText), gs_DATEFORMAT99)
            ' The quarter end uses the same CDate parse and gs_DATEFORMAT99 formatting as the
            ' first page, with the same culture rules and failure on unparsable text.
            dbPrnX = Me.LPos + 560.0F
            dbPrnY = Me.TPos + 136.0F
            gr.DrawString(dbNodeValue, Me.dbFontBold, Me.dbBrushBlack, dbPrnX, dbPrnY)

            ' Mark Page# ---------------------------------------------------------
            dbPrnX = Me.LPos + 750.0F
            dbPrnY = Me.TPos + 136.0F
            ' The page number printed is the requested page number itself, not a value from the
            ' XML.
            gr.DrawString(tpPrArgs.Page.ToString, Me.dbFontBold, Me.dbBrushBlack, dbPrnX, dbPrnY)

            ' Mark account ID ----------------------------------------------------

            dbNodeValue = tpPrArgs.RpXML.SelectSingleNode("//Company/PlantCode").InnerText
            ' PlantCode is drawn as read, without width limiting; the element must exist under
            ' Company even when it is empty.
            dbPrnX = Me.LPos + 750.0F
            dbPrnY = Me.TPos + 215.0F
            gr.DrawString(dbNodeValue, Me.dbFontBold, Me.dbBrushBlack, dbPrnX, dbPrnY)

            ' ------------------------------------------------------------------
            Dim dbWagesNode As Xml.XmlNode

            Dim dbPrnWageX As Single
            Dim dbPrnWageY As Single

            Dim dbWageData As String
            Dim dbWageWhole As String
            Dim dbWageFraction As String

            i = 0
            For Each dbWagesNode In xnReport.SelectNodes("Employee")
                ' Worker i sits at TPos + 371 + 34.5 × i, the same pitch as the ruled rows, so the
                ' fifth worker (i = 4) lands at TPos + 509. As on the first page, nothing here
                ' limits how many Employee nodes are drawn.
                dbPrnWageY = (Me.TPos + 371.0F) + (i * 34.5)
                'Mark SSN
                dbNodeValue = dbWagesNode.SelectSingleNode("SSAN").InnerText()
                ' Same 11-character check and 0-2, 4-5, 7-10 split as on the first page, drawn in
                ' the bold font at LPos offsets 60, 105 and 140.
                If dbNodeValue.Trim.Length = 11 Then
                    ' Mark First 3 SSN
                    dbPrnWageX = Me.LPos + 60.0F
                    gr.DrawString(dbNodeValue.Substring(0, 3), Me.dbFontBold, Me.dbBrushBlack, dbPrnWageX, dbPrnWageY)

                    ' Mark middle 2 SSN
                    dbPrnWageX = Me.LPos + 105.0F
                    gr.DrawString(dbNodeValue.Substring(4, 2), Me.dbFontBold, Me.dbBrushBlack, dbPrnWageX, dbPrnWageY)

                    ' Mark Last 4 SSN
                    dbPrnWageX = Me.LPos + 140.0F
                    gr.DrawString(dbNodeValue.Substring(7, 4), Me.dbFontBold, Me.dbBrushBlack, dbPrnWageX, dbPrnWageY)
                End If

                ' Mark Worker NAME
                dbNodeValue = dbWagesNode.SelectSingleNode("FirstName").InnerText() & " "
                ' Same name rule as the first page; the result is drawn from LPos + 255 without
                ' width limiting.
                If dbWagesNode.SelectSingleNode("MiddleName").InnerText().Length > 0 Then
                    dbNodeValue &= dbWagesNode.SelectSingleNode("MiddleName").InnerText().Substring(0, 1) & ". "
                End If
                dbNodeValue &= dbWagesNode.SelectSingleNode("LastName").InnerText
                dbPrnWageX = Me.LPos + 255.0F
                gr.DrawString(dbNodeValue, Me.dbFontBold, Me.dbBrushBlack, dbPrnWageX, dbPrnWageY)

                dbWageData = dbWagesNode.SelectSingleNode("UIWages").InnerText

                'Mark Total Pay Amount THOUSANDS + same for YTD amount
                j = dbWageData.IndexOf(".")
                ' Same split at the first period as on the first page, with the same need for a
                ' period and two following characters. Whole dollars end at LPos + 630, and cents
                ' start at LPos + 645.
                dbWageWhole = dbWageData.Substring(0, j)
                ' drSize, declared for the header measurement, is reused here for each
                ' whole-dollar width.
                drSize = gr.MeasureString(dbWageWhole, Me.dbFontBold)
                dbPrnWageX = Me.LPos + 630.0F - drSize.Width
                gr.DrawString(dbWageWhole, Me.dbFontBold, Me.dbBrushBlack, dbPrnWageX, dbPrnWageY)

                ' Mark Total Pay Amount CENTS + same for YTD amount
                dbWageFraction = dbWageData.Substring(j + 1, 2)
                dbPrnWageX = Me.LPos + 645.0F
                gr.DrawString(dbWageFraction, Me.dbFontBold, Me.dbBrushBlack, dbPrnWageX, dbPrnWageY)

                i += 1
            Next

            ' Mark total wages paid
            dbPrnWageY = Me.TPos + 1005.0F
            ' The footer total comes from the UIWages element of this page's own Page node, so
            ' each continuation sheet shows its own figure rather than the report-wide subject
            ' wages used on the first page. It is split at the period exactly like a worker
            ' amount.
            dbNodeValue = tpPrArgs.RpXML.SelectSingleNode("//Page[@Number=" & tpPrArgs.Page & "]/UIWages").InnerText
            j = dbNodeValue.IndexOf(".")
            dbWageWhole = dbNodeValue.Substring(0, j)
            drSize = gr.MeasureString(dbWageWhole, Me.dbFontBold)
            dbPrnWageX = Me.LPos + 630.0F - drSize.Width
            gr.DrawString(dbWageWhole, Me.dbFontBold, Me.dbBrushBlack, dbPrnWageX, dbPrnWageY)

            ' Mark CENTS Same as prev (YTD NOT APPLICABLE)
            dbWageFraction = dbNodeValue.Substring(j + 1, 2)
            dbPrnWageX = Me.LPos + 645.0F
            gr.DrawString(dbWageFraction, Me.dbFontBold, Me.dbBrushBlack, dbPrnWageX, dbPrnWageY)

        End If

        ' Cleanup mirrors the first page: the last form font goes through SwapFont, then the
        ' position font and the three pens are disposed, and the Graphics reference is only
        ' released.
        dbFontRptData = SwapFont(dbFontRptData, Nothing)
        dbFontRptPosition.Dispose()
        dbPenBlueSolid.Dispose()
        dbPenBlueThick.Dispose()
        dbPenPurpleSolid.Dispose()

        gr = Nothing

    End Sub
#End Region

    ''' <summary>
    ''' Disposes the font being replaced, if any, and returns the new one.
    ''' </summary>
    Private Shared Function SwapFont(ByVal au_Old As Font, ByVal au_New As Font) As Font
        ' Being Shared, it touches only its arguments. The caller must store the returned font
        ' back into its own variable; otherwise that variable would still refer to the font just
        ' disposed.
        If au_Old IsNot Nothing Then au_Old.Dispose()
        Return au_New
    End Function

End Class
