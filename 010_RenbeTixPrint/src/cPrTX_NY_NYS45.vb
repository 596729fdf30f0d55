' Draws one page of the quarterly combined return onto moPrArgs.Graphics, using the layout picked
' by moPrArgs.Page: front, back or attachment. The constructor has to run first. It stores the
' arguments and sets three layer flags from the TestPrint node and the output type, and every page
' method reads those flags later. Each page method shifts the shared origin fields, creates its
' own pens and brush, and stops early after reporting if mf_PrTXValid is False. Otherwise it draws
' artwork, header data and amounts as three passes, each with its own condition. All data comes
' from XPath lookups in moPrArgs.RpXML. Money is split at its decimal point, and employer IDs pass
' through two formatter functions that append check digits.
Imports System.Xml

''' <summary>
''' Draws one page of the NYS-45-MN return, either the front, the back, or an attachment page. It
''' draws onto moPrArgs.Graphics from the report XML. Form artwork and data are separate layers,
''' each switched on by the flags below.
''' </summary>
Public Class cPrTX_NY_NYS45
    Inherits cPrBase
    ''' <summary>
    ''' Each of the three page methods reads this as the artwork switch, combined by Or with
    ''' moPrArgs.IsDisplayed. Only the constructor writes it, so the output type it was derived from
    ''' is fixed for the object's lifetime. Changing moPrArgs.OutputType afterwards would not change
    ''' which layers are drawn.
    ''' </summary>
    Private mf_PrIsDisplayed As Boolean               'should the form itself be printed/displayed
    ''' <summary>
    ''' Switch for the header data pass. On the front that pass draws the UI and withholding IDs,
    ''' the quarter mark, the year, the employer name and the UI rate. On the back it draws only the
    ''' withholding ID. On an attachment it draws the ID, the name, the original or amended mark,
    ''' the quarter, the year and the seasonal mark.
    ''' </summary>
    Private mf_PrIsPrinted As Boolean                 'should the header data be printed
    ''' <summary>
    ''' Switch for the last data pass. On the front that pass covers the amounts, the employee rows,
    ''' the totals, the signatory and the telephone. On the back it covers the preparer and payroll
    ''' service fields. On an attachment it covers the employee rows, the page totals and grand
    ''' totals, the page numbering and the contact details.
    ''' </summary>
    Private mf_PrIsAdditionalPrinted As Boolean       'should additional data be printed
    ''' <summary>
    ''' Parsed from AdditionalData/TestPrint in the constructor. Besides forcing the three flags, it
    ''' is tested again inside each data condition. So while it is True, the IsDisplayed half of
    ''' those conditions cannot switch a data pass on, and only the flags decide.
    ''' </summary>
    Private mf_PrIsTest As Boolean                    'Is it in Test mode?
    ''' <summary>
    ''' ms_Form is printed only on the back page. The front page draws its form title as a literal
    ''' string.
    ''' </summary>
    Private ms_Form As String = "NYS-45-MN"
    ''' <summary>
    ''' Drawn in three places: beside the title on the front, under the title on an attachment, and
    ''' in the back-page footer with a suffix added. Changing this one value changes all three.
    ''' </summary>
    Private ms_Revision As String = "(7/06)"
    ''' <summary>
    ''' This value must stay a single character, and ms_FormUICode two characters. The barcode check
    ''' step indexes a seven-character code built from them.
    ''' </summary>
    Private ms_FormYear As String = "2"
    ''' <summary>
    ''' Concatenated after ms_FormYear into every barcode code, where it takes positions 4 and 5 of
    ''' the seven base digits. In the check step those positions carry weights 3 and 1. Changing
    ''' this value therefore changes the check digit of every page's barcode, not only the encoded
    ''' digits.
    ''' </summary>
    Private ms_FormUICode As String = "91"
    ''' <summary>
    ''' Backing field for lfntCourier10. The rest of the class goes through the property so that
    ''' each replacement disposes the previous font. Writing this field directly would skip that
    ''' disposal and leave the old font undisposed.
    ''' </summary>
    Private mo_PrPageFont As Drawing.Font

    ''' <summary>
    ''' The working font of the page being drawn. Setting a new font releases the one it replaces,
    ''' and setting Nothing releases the current one.
    ''' </summary>
    Private Property lfntCourier10() As Drawing.Font
        Get
            ' Returns the stored reference as it is and never creates a font. A page method must
            ' therefore assign a font before its first DrawString that uses lfntCourier10. Each
            ' page method does this right after shifting its origins.
            Return mo_PrPageFont
        End Get
        Set(ByVal value As Drawing.Font)
            ' The identity test matters. Assigning the font that is already stored must not
            ' dispose it, or the field would then hold a disposed font and the next DrawString
            ' would fail. Only a different instance, or Nothing, releases the current font.
            If mo_PrPageFont IsNot Nothing AndAlso mo_PrPageFont IsNot value Then mo_PrPageFont.Dispose()
            ' From here the property owns the font. Each page method ends by assigning Nothing,
            ' which disposes the last font it set.
            mo_PrPageFont = value
        End Set
    End Property

    ''' <summary>
    ''' Takes the print arguments and sets the three drawing flags. The TestPrint node must exist
    ''' and hold text that CBool accepts, or construction fails.
    ''' </summary>
    Sub New(ByVal au_PrArgs As PrArgsType)
        ' The base part is built before moPrArgs is stored, so no argument data is available until
        ' the next statement.
        MyBase.New()
        ' Stored before Initialize runs and before the TestPrint lookup below, which reads RpXML
        ' through this field.
        moPrArgs = au_PrArgs

        'Initialize internal if settings from base class
        Me.Initialize()

        'Default the booleans
        mf_PrIsTest = CBool(moPrArgs.RpXML.SelectSingleNode("//AdditionalData/TestPrint").InnerText)

        ' A test print always draws the form artwork and never draws data, whatever the output
        ' type.
        If mf_PrIsTest = True Then
            'in test print, only the form gets printed/displayed.
            mf_PrIsDisplayed = True
            mf_PrIsPrinted = False
            mf_PrIsAdditionalPrinted = False
        Else
            'Set printing/displaying flags by the output type
            Select Case moPrArgs.OutputType
                ' Only ptInkTwoPage turns the data layers on. For any other output type all three
                ' flags stay False. Then the layers depend only on moPrArgs.IsDisplayed, and a
                ' non-displayed print draws nothing.
                Case PrBase.PrintTypes.ptInkTwoPage
                    'print everything
                    mf_PrIsDisplayed = True
                    ' For ink two-page output both data passes are on whatever the value of
                    ' moPrArgs.IsDisplayed. A printed page therefore carries the header and the
                    ' amounts even when nothing is shown on screen, and the artwork is drawn as
                    ' well.
                    mf_PrIsPrinted = True
                    mf_PrIsAdditionalPrinted = True
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Routes the requested page: 1 is the front, 2 is the back, and every other number is an
    ''' attachment page.
    ''' </summary>
    Public Sub Print()
        Dim lnodPage As XmlNode          'each page node

        ' The Page node is looked up for every page but used only for attachment pages. A Page
        ' node with that Number must exist for any page beyond 2.
        lnodPage = moPrArgs.RpXML.SelectSingleNode("//Page[@Number=" & CStr(moPrArgs.Page) & "]")

        'Print the front, the back or a follow-on page
        Select Case moPrArgs.Page
            ' Report page 1 is the front of the return. That includes Part C, which holds up to
            ' five employees and their totals.
            Case 1
                Call Me.PrintP01()
            Case 2
                ' The back page does not use lnodPage. Everything it prints comes from absolute
                ' XPath queries on RpXML.
                Call Me.PrintP02()
            ' Any page number other than 1 or 2 is treated as an attachment, including values
            ' below 1.
            Case Else
                ' The Page node found above is passed in, so the attachment reads its own Employee
                ' children and its page totals from it. The grand totals on the first attachment
                ' page still come from WageList.
                Call Me.printP02Followon(lnodPage)
        End Select
    End Sub
    ''' <summary>
    ''' Draws the front page in three independent layers. The first is the form artwork, drawn when
    ''' displayed or mf_PrIsDisplayed. The second is the header data: (IsDisplayed And Not test) Or
    ''' mf_PrIsPrinted. The third is the amounts and employee rows: (IsDisplayed And Not test) Or
    ''' mf_PrIsAdditionalPrinted. And binds before Or in these conditions. Artwork uses
    ''' mf_PrMasterX/Y and data uses mf_PrX/Y, so the two can be positioned apart.
    ''' </summary>
    Friend Sub PrintP01()           'called from: re-NY-NYS-45
        'Add shims for moving down and to the right
        mf_PrMasterX += 6
        ' The offsets are added to the instance fields rather than to locals. Calling a page
        ' method twice on one object therefore shifts that page twice.
        mf_PrMasterY += 9
        ' The data origin is moved by the same 6 and 9 as the artwork origin, so data text keeps
        ' its place relative to the boxes after the shift.
        mf_PrX += 6
        mf_PrY += 9

        'Setup drawing objects
        Dim lcolPenCorner As Drawing.Pen = New Drawing.Pen(Drawing.Color.Black)
        ' Dotted pen for the leader lines that run from the end of a caption towards its entry
        ' box.
        lcolPenCorner.DashStyle = Drawing.Drawing2D.DashStyle.Dot
        ' Assigning through the property disposes any font left over from an earlier page method
        ' before this one is stored. So calling several page methods on one object does not pile
        ' up fonts.
        lfntCourier10 = New Drawing.Font("Courier New", 10, Drawing.FontStyle.Regular)
        ' Black brush for artwork text and for the UI rate. Most data text is drawn with the base
        ' moPrFont and moPrBrush instead.
        Dim lbrsBlack As Drawing.Brush = New Drawing.SolidBrush(Drawing.Color.Black)
        ' Solid 1-unit pen for boxes, rules and column dividers on the front.
        Dim lcolPenThin As Drawing.Pen = New Drawing.Pen(Drawing.Color.Black)

        ' Shared counter. The artwork pass uses it as the loop index for the box grids, and the
        ' Part C data loop uses it as the employee row index. The data loop resets it to 0 before
        ' use, so its leftover value from the artwork pass does not matter.
        Dim lintTempInt As Integer
        Dim lblnIsQuarter4 As Boolean
        ' Holds each field's full text. lstrTempStr2 holds the dollars or cents piece split from
        ' it. Keeping them apart leaves the whole overpayment text available for the IsNumeric and
        ' Decimal tests after the split.
        Dim lstrTempStr1 As String
        Dim lstrTempStr2 As String
        ' Holds the centring offset for the SSN in Part C, rounded to whole units before use.
        Dim lsngTempSng As Single
        Dim lsngTempX As Single
        Dim lsngTempY As Single
        ' Node list and loop node for the Employee children of the Page 1 node. They are used only
        ' when the report-wide employee count is five or fewer.
        Dim larrXML As XmlNodeList
        Dim larrNode As XmlNode

        ' Local alias for the page Graphics. The barcode is drawn through moPrArgs.Graphics
        ' directly, which is the same object, so both land on one page.
        Dim lcolGfx As Drawing.Graphics = moPrArgs.Graphics
        'If the print object is not valid, then signal it and exit:
        If Not mf_PrTXValid Then
            ' PrintResult returns the Y position used for the error text. Nothing else is drawn
            ' for an invalid print object.
            lsngTempY = PrintResult(PrintResults.prNullPrintObject, "", "None")
            ' The NoPermission position uses the data origin, which has already been shifted
            ' above.
            lsngTempX = mf_PrX
            Call NoPermission(lsngTempX, lsngTempY)
            ' Assigning Nothing through the property disposes the Courier font created above
            ' before the early return. The pens and the brush are released explicitly on the next
            ' lines.
            lfntCourier10 = Nothing
            lcolPenCorner.Dispose()
            lbrsBlack.Dispose()
            lcolPenThin.Dispose()
            ' Returning here leaves mf_PrMasterX/Y and mf_PrX/Y shifted, just as the normal path
            ' does.
            Return
        End If

        'print the top of the form: only if test printing or form printing
        If moPrArgs.IsDisplayed = True Or mf_PrIsDisplayed = True Then
            'bold print the state name
            lfntCourier10 = New Drawing.Font("Arial", 20, Drawing.FontStyle.Bold)
            ' lfntCourier10 is reused for every font on the page, so its current face and size are
            ' whatever was set last.
            lsngTempX = mf_PrMasterX - 2
            ' The negative offsets put the title above and to the left of the shifted origin. This
            ' way the shim moves the title together with everything else.
            lsngTempY = mf_PrMasterY - 7
            lcolGfx.DrawString("NYS-45-MN", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)

            'print the revision number
            lfntCourier10 = New Drawing.Font("Arial", 8, Drawing.FontStyle.Regular)
            ' The revision is drawn in small type to the right of the title.
            lsngTempX = mf_PrMasterX + 155
            lsngTempY = mf_PrMasterY + 8
            lcolGfx.DrawString(ms_Revision, lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)

            ' Two-line heading in 10-point bold. The second line starts 42 units further right and
            ' 19 units lower.
            lfntCourier10 = New Drawing.Font("Arial", 10, Drawing.FontStyle.Bold)
            lsngTempX = mf_PrMasterX + 215
            lsngTempY = mf_PrMasterY - 2
            lcolGfx.DrawString("Quarterly Combined Withholding, Wage Reporting,", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)
            lsngTempX = mf_PrMasterX + 257
            lsngTempY = mf_PrMasterY + 17
            lcolGfx.DrawString("And Unemployment Insurance Return", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)

            'print the form code in the barcode
            lstrTempStr1 = "4"
            ' The form code is a fixed prefix, then ms_FormYear, then ms_FormUICode, then the page
            ' digit 1. With the current fields it is "4062911", seven characters. The check step
            ' below reads positions 0 to 6, so this string must stay at least seven characters
            ' long.
            lstrTempStr1 = lstrTempStr1 & "06"
            lstrTempStr1 = lstrTempStr1 & Me.ms_FormYear
            lstrTempStr1 = lstrTempStr1 & ms_FormUICode
            lstrTempStr1 = lstrTempStr1 & "1"
            ' The weighted check digit is built here. Positions 0, 2, 4 and 6 are summed and
            ' tripled, then positions 1, 3 and 5 are added. Worked example for "4062911": 4+6+9+1
            ' = 20, ×3 = 60, + 0+2+1 = 63.
            lsngTempX = CInt(lstrTempStr1.Substring(0, 1)) + CInt(lstrTempStr1.Substring(2, 1)) + CInt(lstrTempStr1.Substring(4, 1)) + CInt(lstrTempStr1.Substring(6, 1))
            lsngTempX *= 3
            lsngTempX = lsngTempX + CInt(lstrTempStr1.Substring(1, 1)) + CInt(lstrTempStr1.Substring(3, 1)) + CInt(lstrTempStr1.Substring(5, 1))
            ' The last digit of the weighted sum is subtracted from 10. For 63 this is 10 − 3 = 7,
            ' so the code becomes "40629117". The Single that holds this value is reused right
            ' after as the barcode X position.
            lsngTempX = (10 - (lsngTempX Mod 10))
            ' Converting the Single to String gives plain digits with no decimal part. For example
            ' 7.0 becomes "7", which makes the eighth character of the code.
            lstrTempStr1 = lstrTempStr1 & CType(lsngTempX, String)
            ' The barcode origin is 564 units right of the master origin and 9 units above it.
            lsngTempX = mf_PrMasterX + 564
            lsngTempY = mf_PrMasterY - 9
            ' Set the Licensing: 
            Neodynamic.WinControls.BarcodeProfessional.BarcodeProfessional.LicenseOwner = "Jane Example-Developer"
            ' License values are shared static properties of the barcode class. They are set
            ' before each control is created so every instance draws licensed output.
            Neodynamic.WinControls.BarcodeProfessional.BarcodeProfessional.LicenseKey = LP_License

            ' A new control is created for this page and disposed right after drawing. No barcode
            ' state carries over from one page to the next.
            Dim lobjBarcode As Neodynamic.WinControls.BarcodeProfessional.BarcodeProfessional = New Neodynamic.WinControls.BarcodeProfessional.BarcodeProfessional

            With lobjBarcode
                .Text = ""
                .Code = lstrTempStr1
                ' PDF417 is a stacked two-dimensional symbology. The eight digits built above are
                ' encoded as given, with no further check added.
                .Symbology = Neodynamic.WinControls.BarcodeProfessional.Symbology.PDF417
                .DisplayCode = False
                .Size = New Size(192, 36)
                .BarHeight = 15
                ' No library checksum is added, because the code string already ends in the check
                ' digit computed above.
                .AddChecksum = False
                .AutoSize = True
            End With
            ' The barcode is drawn straight onto the page Graphics at the given point, with a
            ' scale factor of 2.6. Because DisplayCode is off, the readable digits are drawn
            ' separately just below.
            lobjBarcode.DrawOnCanvas(moPrArgs.Graphics, New PointF(lsngTempX, lsngTempY), 2.6)
            ' Disposing the control does not erase what it drew, because the marks are already on
            ' the page Graphics.
            lobjBarcode.Dispose()

            'print the form code number
            lfntCourier10 = New Drawing.Font("Arial", 9, Drawing.FontStyle.Bold)
            lsngTempX = mf_PrMasterX + 666
            lsngTempY = mf_PrMasterY + 41
            ' These are the same digits encoded in the barcode, printed so the code can be read
            ' without a scanner.
            lcolGfx.DrawString(lstrTempStr1, lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)

            'print the oval for the form code
            lsngTempX = mf_PrMasterX + 569
            lsngTempY = mf_PrMasterY + 6
            ' Filled 13-by-13 circle just left of the barcode. Another one sits near the bottom
            ' left of the front page.
            lcolGfx.FillEllipse(lbrsBlack, lsngTempX, lsngTempY, 13, 13)

            'print the reference instruction
            lfntCourier10 = New Drawing.Font("Arial", 6.5, Drawing.FontStyle.Regular)
            lsngTempX = mf_PrMasterX
            lsngTempY = mf_PrMasterY + 34
            ' The smallest text in the header area. It introduces the two ID labels below it.
            lcolGfx.DrawString("Reference these numbers in all correspondence:", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)

            lfntCourier10 = New Drawing.Font("Arial", 8, Drawing.FontStyle.Regular)
            lsngTempX = mf_PrMasterX
            lsngTempY = mf_PrMasterY + 58
            ' This label lines up with the data pass, which draws the formatted UI registration
            ' number at mf_PrX+140, Y+59, one unit below the label's first line.
            lcolGfx.DrawString("UI Employer", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)
            lsngTempX = mf_PrMasterX
            lsngTempY = mf_PrMasterY + 68
            lcolGfx.DrawString("registration number", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)
            lsngTempX = mf_PrMasterX
            lsngTempY = mf_PrMasterY + 91
            ' Likewise, the data pass draws the withholding ID at mf_PrX+140, Y+94, level with
            ' this label's two lines.
            lcolGfx.DrawString("Withholding", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)
            lsngTempX = mf_PrMasterX
            lsngTempY = mf_PrMasterY + 102
            lcolGfx.DrawString("identification number", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)

            'Print the date quarters section
            lfntCourier10 = New Drawing.Font("Arial", 7.5, Drawing.FontStyle.Regular)
            lsngTempX = mf_PrMasterX + 362
            lsngTempY = mf_PrMasterY + 39
            ' The instruction is drawn in separate runs so that single words can switch to bold or
            ' bold italic. Each run's X is a fixed number, so changing a font size here means
            ' moving every run that follows on the same line.
            lcolGfx.DrawString("Mark an", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)
            lfntCourier10 = New Drawing.Font("Arial", 7.5, Drawing.FontStyle.Bold Or Drawing.FontStyle.Italic)
            lsngTempX = mf_PrMasterX + 402
            lsngTempY = mf_PrMasterY + 39
            lcolGfx.DrawString("X", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)
            lfntCourier10 = New Drawing.Font("Arial", 7.5, Drawing.FontStyle.Regular)
            lsngTempX = mf_PrMasterX + 411
            lsngTempY = mf_PrMasterY + 39
            lcolGfx.DrawString("in only", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)
            lfntCourier10 = New Drawing.Font("Arial", 7.5, Drawing.FontStyle.Bold)
            lsngTempX = mf_PrMasterX + 443
            lsngTempY = mf_PrMasterY + 39
            lcolGfx.DrawString("one", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)
            lfntCourier10 = New Drawing.Font("Arial", 7.5, Drawing.FontStyle.Regular)
            lsngTempX = mf_PrMasterX + 465
            lsngTempY = mf_PrMasterY + 39
            lcolGfx.DrawString("box to indicate the", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)
            lsngTempX = mf_PrMasterX + 362
            lsngTempY = mf_PrMasterY + 51
            lcolGfx.DrawString("quarter (a separate return must be completed", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)
            lsngTempX = mf_PrMasterX + 362
            lsngTempY = mf_PrMasterY + 63
            lcolGfx.DrawString("for each quarter) and enter the tax year.", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)


            lfntCourier10 = New Drawing.Font("Arial", 6, Drawing.FontStyle.Regular)
            lsngTempX = mf_PrMasterX + 362
            lsngTempY = mf_PrMasterY + 81
            ' Each quarter's date range is a two-line label at a fixed X: 362, 418, 477 and 534.
            ' The tax year caption follows at 585.
            lcolGfx.DrawString("Jan 1 -", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)
            lsngTempX = mf_PrMasterX + 362
            lsngTempY = mf_PrMasterY + 91
            lcolGfx.DrawString("Mar 31", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)

            lsngTempX = mf_PrMasterX + 418
            lsngTempY = mf_PrMasterY + 81
            lcolGfx.DrawString("Apr 1 -", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)
            lsngTempX = mf_PrMasterX + 418
            lsngTempY = mf_PrMasterY + 91
            lcolGfx.DrawString("Jun 30", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)

            lsngTempX = mf_PrMasterX + 477
            lsngTempY = mf_PrMasterY + 81
            lcolGfx.DrawString("July 1 -", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)
            lsngTempX = mf_PrMasterX + 477
            lsngTempY = mf_PrMasterY + 91
            lcolGfx.DrawString("Sep 30", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)

            lsngTempX = mf_PrMasterX + 534
            lsngTempY = mf_PrMasterY + 81
            lcolGfx.DrawString("Oct 1 -", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)
            lsngTempX = mf_PrMasterX + 534
            lsngTempY = mf_PrMasterY + 91
            lcolGfx.DrawString("Dec 31", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)

            lsngTempX = mf_PrMasterX + 585
            lsngTempY = mf_PrMasterY + 81
            lcolGfx.DrawString("Tax", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)
            lsngTempX = mf_PrMasterX + 585
            lsngTempY = mf_PrMasterY + 91
            lcolGfx.DrawString("year", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)


            lfntCourier10 = New Drawing.Font("Arial", 8, Drawing.FontStyle.Bold)
            lsngTempX = mf_PrMasterX + 395
            lsngTempY = mf_PrMasterY + 100
            ' The box digits 1 to 4 sit under the date ranges at X 395, 449, 510 and 566. The data
            ' pass draws its quarter mark 4 units left of each, at 391, 445, 506 and 562, on row
            ' Y+78.
            lcolGfx.DrawString("1", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)
            lsngTempX = mf_PrMasterX + 449
            lsngTempY = mf_PrMasterY + 100
            lcolGfx.DrawString("2", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)
            lsngTempX = mf_PrMasterX + 510
            lsngTempY = mf_PrMasterY + 100
            lcolGfx.DrawString("3", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)
            lsngTempX = mf_PrMasterX + 566
            lsngTempY = mf_PrMasterY + 100
            lcolGfx.DrawString("4", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)


            lfntCourier10 = New Drawing.Font("Arial", 7.5, Drawing.FontStyle.Regular)
            lsngTempX = mf_PrMasterX + 608
            lsngTempY = mf_PrMasterY + 100
            ' Placeholder for the two-digit year. The data pass prints the year at the same X,
            ' 608, on row Y+78, so the digits fall over it.
            lcolGfx.DrawString("Y   Y", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)


            'print employer information
            lfntCourier10 = New Drawing.Font("Arial", 8, Drawing.FontStyle.Bold)
            lsngTempX = mf_PrMasterX
            lsngTempY = mf_PrMasterY + 120
            lcolGfx.DrawString("Employer legal name:", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)
            ' Underline for the employer name, from X+2 to X+297. The data pass draws the name at
            ' Y+132, just above this rule at Y+153.
            lcolGfx.DrawLine(lcolPenThin, mf_PrMasterX + 2, mf_PrMasterY + 153, mf_PrMasterX + 297, mf_PrMasterY + 153)


            lfntCourier10 = New Drawing.Font("Arial", 8, Drawing.FontStyle.Regular)
            lsngTempX = mf_PrMasterX + 377
            lsngTempY = mf_PrMasterY + 121
            lcolGfx.DrawString("If", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)
            lfntCourier10 = New Drawing.Font("Arial", 8, Drawing.FontStyle.Bold)
            lsngTempX = mf_PrMasterX + 386
            lsngTempY = mf_PrMasterY + 121
            lcolGfx.DrawString("seasonal employer,", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)
            lfntCourier10 = New Drawing.Font("Arial", 8, Drawing.FontStyle.Regular)
            lsngTempX = mf_PrMasterX + 491
            lsngTempY = mf_PrMasterY + 121
            lcolGfx.DrawString("mark an", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)
            lfntCourier10 = New Drawing.Font("Arial", 8, Drawing.FontStyle.Bold Or Drawing.FontStyle.Italic)
            lsngTempX = mf_PrMasterX + 534
            lsngTempY = mf_PrMasterY + 121
            lcolGfx.DrawString("X", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)
            lfntCourier10 = New Drawing.Font("Arial", 8, Drawing.FontStyle.Regular)
            lsngTempX = mf_PrMasterX + 544
            lsngTempY = mf_PrMasterY + 121
            lcolGfx.DrawString("in the box", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)
            ' Dotted leader towards the seasonal box. The data pass marks that box with an X at
            ' mf_PrX+619, Y+112.
            lcolGfx.DrawLine(lcolPenCorner, mf_PrMasterX + 599, mf_PrMasterY + 130, mf_PrMasterX + 617, mf_PrMasterY + 130)

            'print the employee count
            lfntCourier10 = New Drawing.Font("Arial", 8, Drawing.FontStyle.Bold)
            lsngTempX = mf_PrMasterX + 35
            lsngTempY = mf_PrMasterY + 158
            lcolGfx.DrawString("Number of employees", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)
            lfntCourier10 = New Drawing.Font("Arial", 7, Drawing.FontStyle.Regular)
            lsngTempX = mf_PrMasterX
            lsngTempY = mf_PrMasterY + 171
            lcolGfx.DrawString("Enter the number of full-time and part-time covered", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)
            lsngTempX = mf_PrMasterX
            lsngTempY = mf_PrMasterY + 182
            lcolGfx.DrawString("employees who worked during or received pay for the", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)
            lsngTempX = mf_PrMasterX
            lsngTempY = mf_PrMasterY + 193
            lcolGfx.DrawString("week that includes the", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)
            lfntCourier10 = New Drawing.Font("Arial", 7, Drawing.FontStyle.Bold)
            lsngTempX = mf_PrMasterX + 98
            lsngTempY = mf_PrMasterY + 193
            lcolGfx.DrawString("12th", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)
            lfntCourier10 = New Drawing.Font("Arial", 7, Drawing.FontStyle.Regular)
            lsngTempX = mf_PrMasterX + 120
            lsngTempY = mf_PrMasterY + 193
            lcolGfx.DrawString("day of each month.", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)

            lsngTempX = mf_PrMasterX + 263
            lsngTempY = mf_PrMasterY + 158
            ' Each monthly count box is 115 by 41, with a rule 20 units down. The caption goes in
            ' the top half and the count in the bottom. The data pass draws the counts at Y+178,
            ' which is exactly 158 + 20.
            lcolGfx.DrawRectangle(lcolPenThin, lsngTempX, lsngTempY, 115, 41)
            lcolGfx.DrawLine(lcolPenThin, lsngTempX, lsngTempY + 20, lsngTempX + 115, lsngTempY + 20)
            lsngTempX = mf_PrMasterX + 289
            lsngTempY = mf_PrMasterY + 164
            lcolGfx.DrawString("a. First month", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)

            ' The three month boxes start at X 263, 389 and 514, about 125 apart. The data pass
            ' right-aligns each count to X 373, 498 and 623, a few units inside each box's right
            ' edge.
            lsngTempX = mf_PrMasterX + 389
            lsngTempY = mf_PrMasterY + 158
            lcolGfx.DrawRectangle(lcolPenThin, lsngTempX, lsngTempY, 115, 41)
            lcolGfx.DrawLine(lcolPenThin, lsngTempX, lsngTempY + 20, lsngTempX + 115, lsngTempY + 20)
            lsngTempX = mf_PrMasterX + 409
            lsngTempY = mf_PrMasterY + 164
            lcolGfx.DrawString("b. Second month", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)

            lsngTempX = mf_PrMasterX + 514
            lsngTempY = mf_PrMasterY + 158
            lcolGfx.DrawRectangle(lcolPenThin, lsngTempX, lsngTempY, 115, 41)
            lcolGfx.DrawLine(lcolPenThin, lsngTempX, lsngTempY + 20, lsngTempX + 115, lsngTempY + 20)
            lsngTempX = mf_PrMasterX + 540
            lsngTempY = mf_PrMasterY + 164
            lcolGfx.DrawString("c. Third month", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)

            ' These five lines draw an open-topped bracket for the office-use box, leaving a gap
            ' in the top edge for its caption.
            lsngTempX = mf_PrMasterX + 642
            lsngTempY = mf_PrMasterY + 75
            lcolGfx.DrawLine(lcolPenThin, lsngTempX, lsngTempY, lsngTempX + 10, lsngTempY)
            lcolGfx.DrawLine(lcolPenThin, lsngTempX, lsngTempY, lsngTempX, lsngTempY + 121)
            lcolGfx.DrawLine(lcolPenThin, lsngTempX, lsngTempY + 121, lsngTempX + 145, lsngTempY + 121)
            lcolGfx.DrawLine(lcolPenThin, lsngTempX + 135, lsngTempY, lsngTempX + 145, lsngTempY)
            lcolGfx.DrawLine(lcolPenThin, lsngTempX + 145, lsngTempY, lsngTempX + 145, lsngTempY + 121)

            lfntCourier10 = New Drawing.Font("Arial", 7, Drawing.FontStyle.Italic)
            lsngTempX = mf_PrMasterX + 672
            lsngTempY = mf_PrMasterY + 68
            lcolGfx.DrawString("For office use only", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)
            lfntCourier10 = New Drawing.Font("Arial", 7, Drawing.FontStyle.Regular)
            lsngTempX = mf_PrMasterX + 692
            lsngTempY = mf_PrMasterY + 78
            lcolGfx.DrawString("Postmark", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)
            lsngTempX = mf_PrMasterX + 660
            lsngTempY = mf_PrMasterY + 94
            lcolGfx.DrawRectangle(lcolPenThin, lsngTempX, lsngTempY, 114, 23)
            lsngTempX += 19
            ' The rectangle is 114 wide and the five dividers are 19 apart, which splits it into
            ' six cells of 19 (6 × 19 = 114).
            For lintTempInt = 0 To 4
                lcolGfx.DrawLine(lcolPenThin, lsngTempX + (lintTempInt * 19), lsngTempY, lsngTempX + (lintTempInt * 19), lsngTempY + 23)
            Next
            lsngTempX = mf_PrMasterX + 685
            lsngTempY = mf_PrMasterY + 119
            lcolGfx.DrawString("Received date", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)
            lsngTempX = mf_PrMasterX + 660
            lsngTempY = mf_PrMasterY + 135
            lcolGfx.DrawRectangle(lcolPenThin, lsngTempX, lsngTempY, 114, 23)
            lsngTempX += 19
            For lintTempInt = 0 To 4
                lcolGfx.DrawLine(lcolPenThin, lsngTempX + (lintTempInt * 19), lsngTempY, lsngTempX + (lintTempInt * 19), lsngTempY + 23)
            Next
            lfntCourier10 = New Drawing.Font("Arial", 6.5, Drawing.FontStyle.Regular)
            lsngTempX = mf_PrMasterX + 644
            lsngTempY = mf_PrMasterY + 172
            ' Four small 16-by-25 boxes start at X 660, 693, 726 and 759, 33 apart, each with its
            ' label just to its left. Two-line labels are stacked 8 units apart.
            lcolGfx.DrawString("UI", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)
            lsngTempX = mf_PrMasterX + 644
            lsngTempY = mf_PrMasterY + 180
            lcolGfx.DrawString("SK", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)
            lsngTempX = mf_PrMasterX + 660
            lsngTempY = mf_PrMasterY + 167
            lcolGfx.DrawRectangle(lcolPenThin, lsngTempX, lsngTempY, 16, 25)

            lsngTempX = mf_PrMasterX + 678
            lsngTempY = mf_PrMasterY + 175
            lcolGfx.DrawString("AI", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)
            lsngTempX = mf_PrMasterX + 693
            lsngTempY = mf_PrMasterY + 167
            lcolGfx.DrawRectangle(lcolPenThin, lsngTempX, lsngTempY, 16, 25)

            lsngTempX = mf_PrMasterX + 711
            lsngTempY = mf_PrMasterY + 175
            lcolGfx.DrawString("SI", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)
            lsngTempX = mf_PrMasterX + 726
            lsngTempY = mf_PrMasterY + 167
            lcolGfx.DrawRectangle(lcolPenThin, lsngTempX, lsngTempY, 16, 25)

            lsngTempX = mf_PrMasterX + 743
            lsngTempY = mf_PrMasterY + 172
            lcolGfx.DrawString("WT", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)
            lsngTempX = mf_PrMasterX + 743
            lsngTempY = mf_PrMasterY + 180
            lcolGfx.DrawString("SK", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)
            lsngTempX = mf_PrMasterX + 759
            lsngTempY = mf_PrMasterY + 167
            lcolGfx.DrawRectangle(lcolPenThin, lsngTempX, lsngTempY, 16, 25)

            'print the Part A+ foldout guide
            lcolGfx.DrawLine(lcolPenThin, mf_PrMasterX, mf_PrMasterY + 207, mf_PrMasterX + 794, mf_PrMasterY + 207)


            'print Part A
            lfntCourier10 = New Drawing.Font("Arial", 9.2, Drawing.FontStyle.Bold)
            ' The Part A title sits just below the full-width rule drawn at Y+207, on the left
            ' half of the page. Part B's title starts at X+388 on the same row.
            lsngTempX = mf_PrMasterX + 1
            lsngTempY = mf_PrMasterY + 216
            lcolGfx.DrawString("Part A - Unemployment insurance (UI) information", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)

            ' The first three Part A rows are 168 wide from X+155, and the later rows are 152 wide
            ' from X+171. All of them end at X+323, so dollars right-aligned to X+315 fit in every
            ' row.
            lfntCourier10 = New Drawing.Font("Arial", 10, Drawing.FontStyle.Regular)
            For lintTempInt = 0 To 2
                lcolGfx.DrawRectangle(lcolPenThin, mf_PrMasterX + 155, mf_PrMasterY + 243 + (lintTempInt * 33.3F), 168, 23)
                ' A 1-by-1 ellipse stands for the decimal point between the dollars box and the
                ' cents box.
                lcolGfx.DrawEllipse(lcolPenThin, mf_PrMasterX + 326, mf_PrMasterY + 261 + (lintTempInt * 33.3F), 1, 1)

                lcolGfx.DrawRectangle(lcolPenThin, mf_PrMasterX + 331, mf_PrMasterY + 243 + (lintTempInt * 33.3F), 34, 23)
                ' The first three rows get pre-printed zero cents. For those rows the data pass
                ' prints only the dollars part, so the form's 00 completes them.
                lcolGfx.DrawString("0", lfntCourier10, lbrsBlack, mf_PrMasterX + 334, mf_PrMasterY + 249 + (lintTempInt * 33.3F))
                lcolGfx.DrawString("0", lfntCourier10, lbrsBlack, mf_PrMasterX + 349, mf_PrMasterY + 249 + (lintTempInt * 33.3F))
            Next
            ' Rows four to six start at Y+343 and step 33.3, so their tops are 343, 376.3 and
            ' 409.6. The data pass draws these amounts at Y+346, 380 and 414, about three units
            ' below each top.
            For lintTempInt = 0 To 2
                lcolGfx.DrawRectangle(lcolPenThin, mf_PrMasterX + 171, mf_PrMasterY + 343 + (lintTempInt * 33.3F), 152, 23)
                lcolGfx.DrawEllipse(lcolPenThin, mf_PrMasterX + 326, mf_PrMasterY + 361 + (lintTempInt * 33.3F), 1, 1)

                lcolGfx.DrawRectangle(lcolPenThin, mf_PrMasterX + 331, mf_PrMasterY + 343 + (lintTempInt * 33.3F), 34, 23)
            Next
            ' Rows seven to ten start at Y+443, so their tops are 443, 476.3, 509.6 and 542.9. The
            ' data pass writes them at Y+445, 479, 513 and 547.
            For lintTempInt = 0 To 3
                lcolGfx.DrawRectangle(lcolPenThin, mf_PrMasterX + 171, mf_PrMasterY + 443 + (lintTempInt * 33.3F), 152, 23)
                lcolGfx.DrawEllipse(lcolPenThin, mf_PrMasterX + 326, mf_PrMasterY + 461 + (lintTempInt * 33.3F), 1, 1)

                lcolGfx.DrawRectangle(lcolPenThin, mf_PrMasterX + 331, mf_PrMasterY + 443 + (lintTempInt * 33.3F), 34, 23)
            Next

            lfntCourier10 = New Drawing.Font("Arial", 7, Drawing.FontStyle.Bold)
            lsngTempX = mf_PrMasterX + 9
            lsngTempY = mf_PrMasterY + 243
            lcolGfx.DrawString("1.", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)
            lfntCourier10 = New Drawing.Font("Arial", 7, Drawing.FontStyle.Regular)
            lsngTempX = mf_PrMasterX + 21
            lsngTempY = mf_PrMasterY + 243
            lcolGfx.DrawString("Total remuneration paid this", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)
            lsngTempX = mf_PrMasterX + 21
            lsngTempY = mf_PrMasterY + 253
            lcolGfx.DrawString("quarter", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)
            ' Each leader is placed from its caption's own X and Y, so moving a caption moves its
            ' leader too. Here the leader ends at X+151, four units short of the entry box at
            ' X+155.
            lcolGfx.DrawLine(lcolPenCorner, lsngTempX + 40, lsngTempY + 12, lsngTempX + 130, lsngTempY + 12)

            lfntCourier10 = New Drawing.Font("Arial", 7, Drawing.FontStyle.Bold)
            lsngTempX = mf_PrMasterX + 9
            lsngTempY = mf_PrMasterY + 268
            lcolGfx.DrawString("2.", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)
            lfntCourier10 = New Drawing.Font("Arial", 7, Drawing.FontStyle.Regular)
            lsngTempX = mf_PrMasterX + 21
            lsngTempY = mf_PrMasterY + 268
            lcolGfx.DrawString("Remuneration paid this quarter", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)
            lsngTempX = mf_PrMasterX + 21
            lsngTempY = mf_PrMasterY + 278
            lcolGfx.DrawString("to each employee in excess of", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)
            lsngTempX = mf_PrMasterX + 21
            lsngTempY = mf_PrMasterY + 288
            lcolGfx.DrawString("$8,500 since January 1", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)
            lcolGfx.DrawLine(lcolPenCorner, lsngTempX + 103, lsngTempY + 11, lsngTempX + 130, lsngTempY + 11)

            lfntCourier10 = New Drawing.Font("Arial", 7, Drawing.FontStyle.Bold)
            lsngTempX = mf_PrMasterX + 9
            lsngTempY = mf_PrMasterY + 310
            lcolGfx.DrawString("3.", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)
            lfntCourier10 = New Drawing.Font("Arial", 7, Drawing.FontStyle.Regular)
            lsngTempX = mf_PrMasterX + 21
            lsngTempY = mf_PrMasterY + 310
            lcolGfx.DrawString("Wages subject to contribution", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)
            lfntCourier10 = New Drawing.Font("Arial", 7, Drawing.FontStyle.Italic)
            lsngTempX = mf_PrMasterX + 21
            lsngTempY = mf_PrMasterY + 320
            lcolGfx.DrawString("(subtract line 2 from line 1)", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)
            lcolGfx.DrawLine(lcolPenCorner, lsngTempX + 118, lsngTempY + 11, lsngTempX + 130, lsngTempY + 11)

            lfntCourier10 = New Drawing.Font("Arial", 7, Drawing.FontStyle.Bold)
            lsngTempX = mf_PrMasterX + 9
            lsngTempY = mf_PrMasterY + 332
            lcolGfx.DrawString("4.", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)
            lfntCourier10 = New Drawing.Font("Arial", 8, Drawing.FontStyle.Regular)
            lsngTempX = mf_PrMasterX + 23
            lsngTempY = mf_PrMasterY + 332
            lcolGfx.DrawString("UI contributions due", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)
            lfntCourier10 = New Drawing.Font("Arial", 7, Drawing.FontStyle.Regular)
            lsngTempX = mf_PrMasterX + 23
            lsngTempY = mf_PrMasterY + 344
            lcolGfx.DrawString("Enter your", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)
            lsngTempX = mf_PrMasterX + 23
            lsngTempY = mf_PrMasterY + 355
            lcolGfx.DrawString("Tax rate", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)
            ' The rate uses two boxes: a 16-wide box at X+69 for the whole part and a 50-wide box
            ' at X+102 for the fraction. A 2-by-2 dot sits between them and a "%" sign follows.
            ' The data pass draws the split rate at X+70 and X+102, Y+349.
            lcolGfx.DrawRectangle(lcolPenThin, mf_PrMasterX + 69, mf_PrMasterY + 348, 16, 16)

            lcolGfx.DrawEllipse(lcolPenThin, mf_PrMasterX + 92, mf_PrMasterY + 359, 2, 2)
            lcolGfx.DrawRectangle(lcolPenThin, mf_PrMasterX + 102, mf_PrMasterY + 348, 50, 16)
            lfntCourier10 = New Drawing.Font("Arial", 8, Drawing.FontStyle.Regular)
            lsngTempX = mf_PrMasterX + 155
            lsngTempY = mf_PrMasterY + 354
            lcolGfx.DrawString("%", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)

            lfntCourier10 = New Drawing.Font("Arial", 7, Drawing.FontStyle.Bold)
            lsngTempX = mf_PrMasterX + 9
            lsngTempY = mf_PrMasterY + 375
            lcolGfx.DrawString("5.", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)
            lfntCourier10 = New Drawing.Font("Arial", 8, Drawing.FontStyle.Regular)
            lsngTempX = mf_PrMasterX + 23
            lsngTempY = mf_PrMasterY + 375
            lcolGfx.DrawString("Re-employment service fund", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)
            lfntCourier10 = New Drawing.Font("Arial", 7, Drawing.FontStyle.Italic)
            lsngTempX = mf_PrMasterX + 23
            lsngTempY = mf_PrMasterY + 386
            lcolGfx.DrawString("(multiply line 3 x .00075)", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)
            lcolGfx.DrawLine(lcolPenCorner, lsngTempX + 110, lsngTempY + 11, lsngTempX + 142, lsngTempY + 11)

            lfntCourier10 = New Drawing.Font("Arial", 7, Drawing.FontStyle.Bold)
            lsngTempX = mf_PrMasterX + 9
            lsngTempY = mf_PrMasterY + 408
            lcolGfx.DrawString("6.", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)
            lfntCourier10 = New Drawing.Font("Arial", 7, Drawing.FontStyle.Regular)
            lsngTempX = mf_PrMasterX + 23
            lsngTempY = mf_PrMasterY + 408
            lcolGfx.DrawString("UI previously underpaid with", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)
            lsngTempX = mf_PrMasterX + 23
            lsngTempY = mf_PrMasterY + 421
            lcolGfx.DrawString("interest", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)

            lfntCourier10 = New Drawing.Font("Arial", 7, Drawing.FontStyle.Bold)
            lsngTempX = mf_PrMasterX + 9
            lsngTempY = mf_PrMasterY + 454
            lcolGfx.DrawString("7.", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)
            lfntCourier10 = New Drawing.Font("Arial", 7, Drawing.FontStyle.Regular)
            lsngTempX = mf_PrMasterX + 23
            lsngTempY = mf_PrMasterY + 454
            lcolGfx.DrawString("Total of lines 4, 5, and 6", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)
            lcolGfx.DrawLine(lcolPenCorner, lsngTempX + 113, lsngTempY + 10, lsngTempX + 142, lsngTempY + 10)

            lfntCourier10 = New Drawing.Font("Arial", 7, Drawing.FontStyle.Bold)
            lsngTempX = mf_PrMasterX + 9
            lsngTempY = mf_PrMasterY + 488
            lcolGfx.DrawString("8.", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)
            lfntCourier10 = New Drawing.Font("Arial", 7, Drawing.FontStyle.Regular)
            lsngTempX = mf_PrMasterX + 23
            lsngTempY = mf_PrMasterY + 488
            lcolGfx.DrawString("Enter UI previously overpaid", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)
            lcolGfx.DrawLine(lcolPenCorner, lsngTempX + 127, lsngTempY + 11, lsngTempX + 142, lsngTempY + 11)

            lfntCourier10 = New Drawing.Font("Arial", 7, Drawing.FontStyle.Bold)
            lsngTempX = mf_PrMasterX + 9
            lsngTempY = mf_PrMasterY + 511
            lcolGfx.DrawString("9.", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)
            lfntCourier10 = New Drawing.Font("Arial", 7, Drawing.FontStyle.Bold)
            lsngTempX = mf_PrMasterX + 23
            lsngTempY = mf_PrMasterY + 511
            lcolGfx.DrawString("Total UI amounts due", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)
            lfntCourier10 = New Drawing.Font("Arial", 5.7, Drawing.FontStyle.Italic)
            lsngTempX = mf_PrMasterX + 123
            lsngTempY = mf_PrMasterY + 512
            lcolGfx.DrawString("(if line 7", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)
            lsngTempX = mf_PrMasterX + 23
            lsngTempY = mf_PrMasterY + 523
            lcolGfx.DrawString("is greater than line 8, enter difference)", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)
            lcolGfx.DrawLine(lcolPenCorner, lsngTempX + 134, lsngTempY + 11, lsngTempX + 142, lsngTempY + 11)

            lfntCourier10 = New Drawing.Font("Arial", 7, Drawing.FontStyle.Bold)
            lsngTempX = mf_PrMasterX + 3
            lsngTempY = mf_PrMasterY + 535
            lcolGfx.DrawString("10.", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)
            lfntCourier10 = New Drawing.Font("Arial", 7, Drawing.FontStyle.Regular)
            lsngTempX = mf_PrMasterX + 23
            lsngTempY = mf_PrMasterY + 534
            lcolGfx.DrawString("Total UI overpaid", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)
            lfntCourier10 = New Drawing.Font("Arial", 5.7, Drawing.FontStyle.Italic)
            lsngTempX = mf_PrMasterX + 99
            lsngTempY = mf_PrMasterY + 535
            lcolGfx.DrawString("(if line 8", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)
            lsngTempX = mf_PrMasterX + 23
            lsngTempY = mf_PrMasterY + 545
            lcolGfx.DrawString("is greater than line 7, enter difference", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)
            lsngTempX = mf_PrMasterX + 23
            lsngTempY = mf_PrMasterY + 555
            lcolGfx.DrawString("and mark box 11 below)*", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)
            lcolGfx.DrawLine(lcolPenCorner, lsngTempX + 94, lsngTempY + 10, lsngTempX + 142, lsngTempY + 10)

            lfntCourier10 = New Drawing.Font("Arial", 7, Drawing.FontStyle.Bold)
            lsngTempX = mf_PrMasterX + 3
            lsngTempY = mf_PrMasterY + 575
            lcolGfx.DrawString("11.", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)
            lfntCourier10 = New Drawing.Font("Arial", 7, Drawing.FontStyle.Regular)
            lsngTempX = mf_PrMasterX + 23
            lsngTempY = mf_PrMasterY + 575
            lcolGfx.DrawString("Apply to outstanding liabilities", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)
            lsngTempX = mf_PrMasterX + 23
            lsngTempY = mf_PrMasterY + 585
            lcolGfx.DrawString("and/or refund", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)
            lcolGfx.DrawLine(lcolPenCorner, lsngTempX + 62, lsngTempY + 10, lsngTempX + 142, lsngTempY + 10)

            'Print Part B
            lfntCourier10 = New Drawing.Font("Arial", 9.2, Drawing.FontStyle.Bold)
            lsngTempX = mf_PrMasterX + 388
            lsngTempY = mf_PrMasterY + 216
            lcolGfx.DrawString("Part B - Withholding tax (WT) information", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)

            lfntCourier10 = New Drawing.Font("Arial", 10, Drawing.FontStyle.Regular)
            ' Part B's first five rows start at Y+243 and step 33.3, the same rhythm as Part A.
            ' The boxes run from X+555 to X+707, with cents from X+715. The data pass right-aligns
            ' dollars to X+698 and starts cents at X+718.
            For lintTempInt = 0 To 4
                lcolGfx.DrawRectangle(lcolPenThin, mf_PrMasterX + 555, mf_PrMasterY + 243 + (lintTempInt * 33.3F), 152, 23)
                lcolGfx.DrawEllipse(lcolPenThin, mf_PrMasterX + 710, mf_PrMasterY + 261 + (lintTempInt * 33.3F), 1, 1)
                lcolGfx.DrawRectangle(lcolPenThin, mf_PrMasterX + 715, mf_PrMasterY + 243 + (lintTempInt * 33.3F), 34, 23)
            Next
            ' The last four Part B rows step 33.6 from Y+407, so their tops are 407, 440.6, 474.2
            ' and 507.8. The data pass writes them at Y+411, 445, 478 and 512.
            For lintTempInt = 0 To 3
                lcolGfx.DrawRectangle(lcolPenThin, mf_PrMasterX + 555, mf_PrMasterY + 407 + (lintTempInt * 33.6F), 150, 23)
                lcolGfx.DrawEllipse(lcolPenThin, mf_PrMasterX + 710, mf_PrMasterY + 425 + (lintTempInt * 33.6F), 1, 1)
                lcolGfx.DrawRectangle(lcolPenThin, mf_PrMasterX + 715, mf_PrMasterY + 407 + (lintTempInt * 33.6F), 34, 23)
            Next

            lfntCourier10 = New Drawing.Font("Arial", 7, Drawing.FontStyle.Bold)
            lsngTempX = mf_PrMasterX + 390
            lsngTempY = mf_PrMasterY + 241
            lcolGfx.DrawString("12.", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)
            lfntCourier10 = New Drawing.Font("Arial", 7, Drawing.FontStyle.Regular)
            lsngTempX = mf_PrMasterX + 410
            lsngTempY = mf_PrMasterY + 241
            lcolGfx.DrawString("New York State", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)
            lsngTempX = mf_PrMasterX + 410
            lsngTempY = mf_PrMasterY + 253
            lcolGfx.DrawString("tax withheld", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)
            lcolGfx.DrawLine(lcolPenCorner, lsngTempX + 60, lsngTempY + 10, lsngTempX + 140, lsngTempY + 10)

            lfntCourier10 = New Drawing.Font("Arial", 7, Drawing.FontStyle.Bold)
            lsngTempX = mf_PrMasterX + 390
            lsngTempY = mf_PrMasterY + 275
            lcolGfx.DrawString("13.", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)
            lfntCourier10 = New Drawing.Font("Arial", 7, Drawing.FontStyle.Regular)
            lsngTempX = mf_PrMasterX + 410
            lsngTempY = mf_PrMasterY + 275
            lcolGfx.DrawString("New York City", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)
            lsngTempX = mf_PrMasterX + 410
            lsngTempY = mf_PrMasterY + 287
            lcolGfx.DrawString("tax withheld", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)
            lcolGfx.DrawLine(lcolPenCorner, lsngTempX + 60, lsngTempY + 10, lsngTempX + 140, lsngTempY + 10)

            lfntCourier10 = New Drawing.Font("Arial", 7, Drawing.FontStyle.Bold)
            lsngTempX = mf_PrMasterX + 390
            lsngTempY = mf_PrMasterY + 309
            lcolGfx.DrawString("14.", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)
            lfntCourier10 = New Drawing.Font("Arial", 7, Drawing.FontStyle.Regular)
            lsngTempX = mf_PrMasterX + 410
            lsngTempY = mf_PrMasterY + 309
            lcolGfx.DrawString("Yonkers", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)
            lsngTempX = mf_PrMasterX + 410
            lsngTempY = mf_PrMasterY + 321
            lcolGfx.DrawString("tax withheld", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)
            lcolGfx.DrawLine(lcolPenCorner, lsngTempX + 60, lsngTempY + 10, lsngTempX + 140, lsngTempY + 10)

            lfntCourier10 = New Drawing.Font("Arial", 7, Drawing.FontStyle.Bold)
            lsngTempX = mf_PrMasterX + 390
            lsngTempY = mf_PrMasterY + 342
            lcolGfx.DrawString("15.", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)
            lfntCourier10 = New Drawing.Font("Arial", 7, Drawing.FontStyle.Regular)
            lsngTempX = mf_PrMasterX + 410
            lsngTempY = mf_PrMasterY + 342
            lcolGfx.DrawString("Total tax withheld", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)
            lfntCourier10 = New Drawing.Font("Arial", 7, Drawing.FontStyle.Italic)
            lsngTempX = mf_PrMasterX + 410
            lsngTempY = mf_PrMasterY + 354
            lcolGfx.DrawString("(add lines 12, 13, and 14)", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)
            lcolGfx.DrawLine(lcolPenCorner, lsngTempX + 120, lsngTempY + 10, lsngTempX + 140, lsngTempY + 10)

            lfntCourier10 = New Drawing.Font("Arial", 7, Drawing.FontStyle.Bold)
            lsngTempX = mf_PrMasterX + 390
            lsngTempY = mf_PrMasterY + 375
            lcolGfx.DrawString("16.", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)
            lfntCourier10 = New Drawing.Font("Arial", 7, Drawing.FontStyle.Regular)
            lsngTempX = mf_PrMasterX + 410
            lsngTempY = mf_PrMasterY + 375
            lcolGfx.DrawString("WT credit from", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)
            lfntCourier10 = New Drawing.Font("Arial", 7, Drawing.FontStyle.Bold)
            lsngTempX = mf_PrMasterX + 475
            lsngTempY = mf_PrMasterY + 375
            lcolGfx.DrawString("previous", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)

            lsngTempX = mf_PrMasterX + 410
            lsngTempY = mf_PrMasterY + 387
            lcolGfx.DrawString("quarter's", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)
            lfntCourier10 = New Drawing.Font("Arial", 7, Drawing.FontStyle.Regular)
            lsngTempX = mf_PrMasterX + 452
            lsngTempY = mf_PrMasterY + 387
            lcolGfx.DrawString("return", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)

            lfntCourier10 = New Drawing.Font("Arial", 7, Drawing.FontStyle.Italic)
            lsngTempX = mf_PrMasterX + 480
            lsngTempY = mf_PrMasterY + 387
            lcolGfx.DrawString("(see instr.)", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)
            ' This leader is measured from the master X rather than from the caption, because the
            ' caption is split into several runs with different X values.
            lcolGfx.DrawLine(lcolPenCorner, mf_PrMasterX + 405 + 128, lsngTempY + 10, mf_PrMasterX + 405 + 142, lsngTempY + 10)


            lfntCourier10 = New Drawing.Font("Arial", 7, Drawing.FontStyle.Bold)
            lsngTempX = mf_PrMasterX + 390
            lsngTempY = mf_PrMasterY + 409
            lcolGfx.DrawString("17.", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)
            lfntCourier10 = New Drawing.Font("Arial", 7, Drawing.FontStyle.Regular)
            lsngTempX = mf_PrMasterX + 410
            lsngTempY = mf_PrMasterY + 409
            lcolGfx.DrawString("Form NYS-1 payments made", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)
            lsngTempX = mf_PrMasterX + 410
            lsngTempY = mf_PrMasterY + 421
            lcolGfx.DrawString("for quarter", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)
            lcolGfx.DrawLine(lcolPenCorner, lsngTempX + 55, lsngTempY + 10, lsngTempX + 140, lsngTempY + 10)

            lfntCourier10 = New Drawing.Font("Arial", 7, Drawing.FontStyle.Bold)
            lsngTempX = mf_PrMasterX + 390
            lsngTempY = mf_PrMasterY + 442
            lcolGfx.DrawString("18.", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)
            lfntCourier10 = New Drawing.Font("Arial", 7, Drawing.FontStyle.Regular)
            lsngTempX = mf_PrMasterX + 410
            lsngTempY = mf_PrMasterY + 442
            lcolGfx.DrawString("Total payments", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)
            lfntCourier10 = New Drawing.Font("Arial", 7, Drawing.FontStyle.Italic)
            lsngTempX = mf_PrMasterX + 410
            lsngTempY = mf_PrMasterY + 454
            lcolGfx.DrawString("(add lines 16 and 17)", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)
            lcolGfx.DrawLine(lcolPenCorner, lsngTempX + 95, lsngTempY + 10, lsngTempX + 140, lsngTempY + 10)

            lfntCourier10 = New Drawing.Font("Arial", 7, Drawing.FontStyle.Bold)
            lsngTempX = mf_PrMasterX + 390
            lsngTempY = mf_PrMasterY + 474
            lcolGfx.DrawString("19.", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)
            lsngTempX = mf_PrMasterX + 410
            lsngTempY = mf_PrMasterY + 474
            lcolGfx.DrawString("Total WT amount due", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)
            lfntCourier10 = New Drawing.Font("Arial", 5.7, Drawing.FontStyle.Italic)
            lsngTempX = mf_PrMasterX + 510
            lsngTempY = mf_PrMasterY + 475
            lcolGfx.DrawString("(if line 15", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)
            lsngTempX = mf_PrMasterX + 410
            lsngTempY = mf_PrMasterY + 488
            lcolGfx.DrawString("is greater than line 18, enter difference)", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)


            lfntCourier10 = New Drawing.Font("Arial", 7, Drawing.FontStyle.Bold)
            lsngTempX = mf_PrMasterX + 390
            lsngTempY = mf_PrMasterY + 502
            lcolGfx.DrawString("20.", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)
            lfntCourier10 = New Drawing.Font("Arial", 7, Drawing.FontStyle.Regular)
            lsngTempX = mf_PrMasterX + 410
            lsngTempY = mf_PrMasterY + 502
            lcolGfx.DrawString("Total WT overpaid", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)
            lfntCourier10 = New Drawing.Font("Arial", 5.7, Drawing.FontStyle.Italic)
            lsngTempX = mf_PrMasterX + 492
            lsngTempY = mf_PrMasterY + 503
            lcolGfx.DrawString("(if line 18", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)
            lsngTempX = mf_PrMasterX + 410
            lsngTempY = mf_PrMasterY + 514
            lcolGfx.DrawString("is greater than line 15, enter difference", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)
            lsngTempX = mf_PrMasterX + 410
            lsngTempY = mf_PrMasterY + 525
            lcolGfx.DrawString("here and mark an X in 20a or 20b)*", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)
            lcolGfx.DrawLine(lcolPenCorner, lsngTempX + 130, lsngTempY + 8, lsngTempX + 140, lsngTempY + 8)

            lfntCourier10 = New Drawing.Font("Arial", 7, Drawing.FontStyle.Bold)
            lsngTempX = mf_PrMasterX + 387
            lsngTempY = mf_PrMasterY + 545
            lcolGfx.DrawString("20a.", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)
            lfntCourier10 = New Drawing.Font("Arial", 7, Drawing.FontStyle.Regular)
            lsngTempX = mf_PrMasterX + 411
            lsngTempY = mf_PrMasterY + 545
            lcolGfx.DrawString("Apply to outstanding", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)
            lsngTempX = mf_PrMasterX + 411
            lsngTempY = mf_PrMasterY + 555
            lcolGfx.DrawString("liabilites and/or refund", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)
            lcolGfx.DrawLine(lcolPenCorner, lsngTempX + 100, lsngTempY + 10, lsngTempX + 130, lsngTempY + 10)

            lfntCourier10 = New Drawing.Font("Arial", 12, Drawing.FontStyle.Bold)
            lsngTempX = mf_PrMasterX + 568
            lsngTempY = mf_PrMasterY + 543
            ' A large bold "or" between the two overpayment choices. The data pass marks exactly
            ' one of them, at X+540 or at X+730.
            lcolGfx.DrawString("or", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)

            lfntCourier10 = New Drawing.Font("Arial", 7, Drawing.FontStyle.Bold)
            lsngTempX = mf_PrMasterX + 605
            lsngTempY = mf_PrMasterY + 542
            lcolGfx.DrawString("20b.", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)
            lfntCourier10 = New Drawing.Font("Arial", 7, Drawing.FontStyle.Regular)
            lsngTempX = mf_PrMasterX + 630
            lsngTempY = mf_PrMasterY + 542
            lcolGfx.DrawString("Credit to next quarter", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)
            lsngTempX = mf_PrMasterX + 630
            lsngTempY = mf_PrMasterY + 554
            lcolGfx.DrawString("withholding tax", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)
            lcolGfx.DrawLine(lcolPenCorner, lsngTempX + 70, lsngTempY + 10, lsngTempX + 100, lsngTempY + 10)

            lfntCourier10 = New Drawing.Font("Arial", 8, Drawing.FontStyle.Bold)
            lsngTempX = mf_PrMasterX + 277
            lsngTempY = mf_PrMasterY + 590
            lcolGfx.DrawString("21. Total payment due", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)
            lfntCourier10 = New Drawing.Font("Arial", 7, Drawing.FontStyle.Italic)
            lsngTempX = mf_PrMasterX + 397
            lsngTempY = mf_PrMasterY + 592
            lcolGfx.DrawString("(add lines 9 and 19; make one", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)
            lsngTempX = mf_PrMasterX + 298
            lsngTempY = mf_PrMasterY + 606
            lcolGfx.DrawString("remittance payable to", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)
            lfntCourier10 = New Drawing.Font("Arial", 7, Drawing.FontStyle.Bold)
            lsngTempX = mf_PrMasterX + 395
            lsngTempY = mf_PrMasterY + 606
            lcolGfx.DrawString("NYS Employment Taxes)", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)
            lcolGfx.DrawLine(lcolPenCorner, lsngTempX + 120, lsngTempY + 11, lsngTempX + 150, lsngTempY + 11)

            ' The total payment due box repeats the Part B row shape at Y+593, with a dollars box,
            ' a dot and a cents box. The data pass prints into it at Y+595.
            lcolGfx.DrawRectangle(lcolPenThin, mf_PrMasterX + 557, mf_PrMasterY + 593, 150, 23)
            lcolGfx.DrawEllipse(lcolPenThin, mf_PrMasterX + 711, mf_PrMasterY + 610, 1, 1)
            lcolGfx.DrawRectangle(lcolPenThin, mf_PrMasterX + 716, mf_PrMasterY + 593, 34, 23)

            lfntCourier10 = New Drawing.Font("Arial", 12, Drawing.FontStyle.Bold)
            lsngTempX = mf_PrMasterX + 101
            lsngTempY = mf_PrMasterY + 621
            lcolGfx.DrawString("*", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)

            lfntCourier10 = New Drawing.Font("Arial", 10, Drawing.FontStyle.Bold)
            lsngTempX = mf_PrMasterX + 112
            lsngTempY = mf_PrMasterY + 625
            lcolGfx.DrawString("An overpayment of either tax cannot be used to offset the amount due on the other tax.", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)


            lfntCourier10 = New Drawing.Font("Arial", 9, Drawing.FontStyle.Bold)
            lsngTempX = mf_PrMasterX + 95
            lsngTempY = mf_PrMasterY + 640
            lcolGfx.DrawString("Complete Parts D and E on back of form, if required. This is a scannable form; please file the original.", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)

            'print the boxes around part C
            lcolGfx.DrawLine(lcolPenThin, mf_PrMasterX + 3, mf_PrMasterY + 655, mf_PrMasterX + 785, mf_PrMasterY + 655)
            lfntCourier10 = New Drawing.Font("Arial", 9, Drawing.FontStyle.Bold)
            lsngTempX = mf_PrMasterX + 235
            lsngTempY = mf_PrMasterY + 657
            lcolGfx.DrawString("Part C - Employee wage and withholding information", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)
            ' Part C's header box is 785 by 61 and sits under the rule at Y+655 and the section
            ' title. Later rules split it at X+539 and Y+714.
            lcolGfx.DrawRectangle(lcolPenThin, mf_PrMasterX + 3, mf_PrMasterY + 672, 785, 61)
            lfntCourier10 = New Drawing.Font("Arial", 8.6, Drawing.FontStyle.Bold)
            lsngTempX = mf_PrMasterX + 5
            lsngTempY = mf_PrMasterY + 673
            lcolGfx.DrawString("Quarterly employee/payee wage reporting information", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)
            lfntCourier10 = New Drawing.Font("Arial", 8.6, Drawing.FontStyle.Italic)
            lsngTempX = mf_PrMasterX + 320
            lsngTempY = mf_PrMasterY + 673
            lcolGfx.DrawString("(if more than five employees or if", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)

            lsngTempX = mf_PrMasterX + 5
            lsngTempY = mf_PrMasterY + 685
            lcolGfx.DrawString("reporting other wages,", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)
            lfntCourier10 = New Drawing.Font("Arial", 8.6, Drawing.FontStyle.Bold Or Drawing.FontStyle.Italic)
            lsngTempX = mf_PrMasterX + 130
            lsngTempY = mf_PrMasterY + 685
            lcolGfx.DrawString("do not", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)
            lfntCourier10 = New Drawing.Font("Arial", 8.6, Drawing.FontStyle.Italic)
            lsngTempX = mf_PrMasterX + 173
            lsngTempY = mf_PrMasterY + 685
            lcolGfx.DrawString("make entries in this section; complete Form NYS-45-ATT)", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)


            lfntCourier10 = New Drawing.Font("Arial", 8.6, Drawing.FontStyle.Bold Or Drawing.FontStyle.Italic)
            lsngTempX = mf_PrMasterX + 484
            lsngTempY = mf_PrMasterY + 685
            lcolGfx.DrawString("Do not", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)
            lfntCourier10 = New Drawing.Font("Arial", 8.6, Drawing.FontStyle.Italic)
            lsngTempX = mf_PrMasterX + 5
            lsngTempY = mf_PrMasterY + 697
            lcolGfx.DrawString("use negative numbers; see instructions)", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)


            ' The vertical rule at X+539 splits the Part C header between the wage-reporting
            ' instructions on the left and the annual-totals note on the right.
            lcolGfx.DrawLine(lcolPenThin, mf_PrMasterX + 539, mf_PrMasterY + 672, mf_PrMasterX + 539, mf_PrMasterY + 732)
            lcolGfx.DrawLine(lcolPenThin, mf_PrMasterX + 3, mf_PrMasterY + 714, mf_PrMasterX + 787, mf_PrMasterY + 714)

            'print annual wages and withholdings
            lfntCourier10 = New Drawing.Font("Arial", 9.2, Drawing.FontStyle.Bold)
            lsngTempX = mf_PrMasterX + 543
            lsngTempY = mf_PrMasterY + 675
            lcolGfx.DrawString("Annual wage and withholding totals", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)
            lfntCourier10 = New Drawing.Font("Arial", 6, Drawing.FontStyle.Regular)
            lsngTempX = mf_PrMasterX + 543
            lsngTempY = mf_PrMasterY + 692
            lcolGfx.DrawString("If this return is for the 4th quarter or the last return you will be", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)
            lsngTempX = mf_PrMasterX + 543
            lsngTempY = mf_PrMasterY + 702
            lcolGfx.DrawString("filing for the calendar year, complete columns d and e.", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)

            lfntCourier10 = New Drawing.Font("Arial", 8, Drawing.FontStyle.Bold)
            lsngTempX = mf_PrMasterX + 10
            lsngTempY = mf_PrMasterY + 717
            lcolGfx.DrawString("a", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)
            lfntCourier10 = New Drawing.Font("Arial", 8, Drawing.FontStyle.Regular)
            lsngTempX = mf_PrMasterX + 20
            lsngTempY = mf_PrMasterY + 717
            lcolGfx.DrawString("Social security number", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)
            lcolGfx.DrawLine(lcolPenThin, mf_PrMasterX + 154, mf_PrMasterY + 714, mf_PrMasterX + 154, mf_PrMasterY + 732)
            lfntCourier10 = New Drawing.Font("Arial", 8, Drawing.FontStyle.Bold)
            lsngTempX = mf_PrMasterX + 170
            lsngTempY = mf_PrMasterY + 717
            lcolGfx.DrawString("b", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)
            lfntCourier10 = New Drawing.Font("Arial", 8, Drawing.FontStyle.Regular)
            lsngTempX = mf_PrMasterX + 180
            lsngTempY = mf_PrMasterY + 717
            lcolGfx.DrawString("Last name, first name, middle initial", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)
            lcolGfx.DrawLine(lcolPenThin, mf_PrMasterX + 383, mf_PrMasterY + 714, mf_PrMasterX + 383, mf_PrMasterY + 732)
            lfntCourier10 = New Drawing.Font("Arial", 8, Drawing.FontStyle.Bold)
            lsngTempX = mf_PrMasterX + 400
            lsngTempY = mf_PrMasterY + 717
            lcolGfx.DrawString("c", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)
            lfntCourier10 = New Drawing.Font("Arial", 6.5, Drawing.FontStyle.Regular)
            lsngTempX = mf_PrMasterX + 410
            lsngTempY = mf_PrMasterY + 714
            lcolGfx.DrawString("UI total remuneration/gross", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)
            lsngTempX = mf_PrMasterX + 410
            lsngTempY = mf_PrMasterY + 722
            lcolGfx.DrawString("wages paid this quarter", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)
            lfntCourier10 = New Drawing.Font("Arial", 8, Drawing.FontStyle.Bold)
            lsngTempX = mf_PrMasterX + 549
            lsngTempY = mf_PrMasterY + 717
            lcolGfx.DrawString("d", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)
            lfntCourier10 = New Drawing.Font("Arial", 6.5, Drawing.FontStyle.Regular)
            lsngTempX = mf_PrMasterX + 565
            lsngTempY = mf_PrMasterY + 714
            lcolGfx.DrawString("Gross wages or distribution", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)
            lfntCourier10 = New Drawing.Font("Arial", 6.5, Drawing.FontStyle.Italic)
            lsngTempX = mf_PrMasterX + 581
            lsngTempY = mf_PrMasterY + 722
            lcolGfx.DrawString("(see instructions)", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)
            lfntCourier10 = New Drawing.Font("Arial", 8, Drawing.FontStyle.Bold)
            lsngTempX = mf_PrMasterX + 692
            lsngTempY = mf_PrMasterY + 717
            lcolGfx.DrawString("e", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)
            lfntCourier10 = New Drawing.Font("Arial", 6.5, Drawing.FontStyle.Regular)
            lsngTempX = mf_PrMasterX + 702
            lsngTempY = mf_PrMasterY + 719
            lcolGfx.DrawString("Total tax withheld", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)
            ' The divider before column e runs down to Y+934, so it also crosses the totals row.
            lcolGfx.DrawLine(lcolPenThin, mf_PrMasterX + 681, mf_PrMasterY + 714, mf_PrMasterX + 681, mf_PrMasterY + 934)

            ' Five employee rows are drawn, matching the five-employee limit in the data layer.
            For lintTempInt = 0 To 4
                ' The row offset is rounded to whole units: 0, 33, 67, 100 and 134 for i = 0 to 4.
                lsngTempY = CType(lintTempInt * 33.4, Integer)
                ' Row rules stop at X+383 and start again at X+538. The gap between is where the
                ' column c box is drawn as a rectangle instead.
                lcolGfx.DrawLine(lcolPenThin, mf_PrMasterX + 3, mf_PrMasterY + 765 + lsngTempY, mf_PrMasterX + 383, mf_PrMasterY + 765 + lsngTempY)
                lcolGfx.DrawLine(lcolPenThin, mf_PrMasterX + 538, mf_PrMasterY + 765 + lsngTempY, mf_PrMasterX + 788, mf_PrMasterY + 765 + lsngTempY)
                lcolGfx.DrawLine(lcolPenThin, mf_PrMasterX + 4, mf_PrMasterY + 740 + lsngTempY, mf_PrMasterX + 155, mf_PrMasterY + 740 + lsngTempY)
                lcolGfx.DrawLine(lcolPenThin, mf_PrMasterX + 4, mf_PrMasterY + 765 + lsngTempY, mf_PrMasterX + 155, mf_PrMasterY + 765 + lsngTempY)
                ' Column c box: 115 wide at X+382, with a 3-unit dot at X+500 and a 34-wide cents
                ' box at X+507. The data pass right-aligns dollars to X+492 and starts cents at
                ' X+509.
                lcolGfx.DrawRectangle(lcolPenThin, mf_PrMasterX + 382, mf_PrMasterY + 740 + lsngTempY, 115, 25)
                lcolGfx.FillEllipse(lbrsBlack, mf_PrMasterX + 500, mf_PrMasterY + 761 + lsngTempY, 3, 3)
                lcolGfx.DrawRectangle(lcolPenThin, mf_PrMasterX + 507, mf_PrMasterY + 740 + lsngTempY, 34, 25)
            Next

            ' Columns a, b and c end at Y+899, above the totals row. The dividers for columns d
            ' and e run on to Y+934 so that they enclose those totals too.
            lcolGfx.DrawLine(lcolPenThin, mf_PrMasterX + 4, mf_PrMasterY + 733, mf_PrMasterX + 4, mf_PrMasterY + 899)
            lcolGfx.DrawLine(lcolPenThin, mf_PrMasterX + 156, mf_PrMasterY + 733, mf_PrMasterX + 156, mf_PrMasterY + 899)
            lcolGfx.DrawLine(lcolPenThin, mf_PrMasterX + 382, mf_PrMasterY + 733, mf_PrMasterX + 382, mf_PrMasterY + 899)

            lcolGfx.DrawLine(lcolPenThin, mf_PrMasterX + 541, mf_PrMasterY + 733, mf_PrMasterX + 541, mf_PrMasterY + 934)
            lcolGfx.DrawLine(lcolPenThin, mf_PrMasterX + 656, mf_PrMasterY + 733, mf_PrMasterX + 656, mf_PrMasterY + 934)
            lcolGfx.DrawLine(lcolPenThin, mf_PrMasterX + 764, mf_PrMasterY + 733, mf_PrMasterX + 764, mf_PrMasterY + 934)
            lcolGfx.DrawLine(lcolPenThin, mf_PrMasterX + 788, mf_PrMasterY + 733, mf_PrMasterX + 788, mf_PrMasterY + 934)

            'print the total boxes
            lfntCourier10 = New Drawing.Font("Arial", 8, Drawing.FontStyle.Bold)
            lsngTempX = mf_PrMasterX + 17
            lsngTempY = mf_PrMasterY + 922
            lcolGfx.DrawString("Totals", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)
            lfntCourier10 = New Drawing.Font("Arial", 6, Drawing.FontStyle.Italic)
            lsngTempX = mf_PrMasterX + 53
            lsngTempY = mf_PrMasterY + 924
            lcolGfx.DrawString("(column c must equal remuneration on line 1; see instructions for exceptions)", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)
            ' The totals row sits below the five rows. Its dollars box is wider (132) than a row
            ' box (115).
            lcolGfx.DrawRectangle(lcolPenThin, mf_PrMasterX + 365, mf_PrMasterY + 910, 132, 25)
            ' Decimal dot and cents box of the totals row, at X+500 and X+507, the same places as
            ' in the employee rows above.
            lcolGfx.FillEllipse(lbrsBlack, mf_PrMasterX + 500, mf_PrMasterY + 928, 3, 3)
            lcolGfx.DrawRectangle(lcolPenThin, mf_PrMasterX + 507, mf_PrMasterY + 910, 34, 25)

            'print the signature block
            lcolGfx.DrawRectangle(lcolPenThin, mf_PrMasterX + 3, mf_PrMasterY + 935, 785, 49)
            lfntCourier10 = New Drawing.Font("Arial", 8, Drawing.FontStyle.Bold)
            lsngTempX = mf_PrMasterX + 5
            lsngTempY = mf_PrMasterY + 935
            lcolGfx.DrawString("Sign your return:", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)
            lfntCourier10 = New Drawing.Font("Arial", 8, Drawing.FontStyle.Regular)
            lsngTempX = mf_PrMasterX + 100
            lsngTempY = mf_PrMasterY + 935
            lcolGfx.DrawString("I certify that the information on this return and any attachments is to the best of my knowledge and belief true, correct, and complete.", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)

            ' This rule at Y+952 separates the certification sentence from the signature, name and
            ' title cells. The box around it is 785 by 49 and starts at Y+935.
            lcolGfx.DrawLine(lcolPenThin, mf_PrMasterX + 3, mf_PrMasterY + 952, mf_PrMasterX + 787, mf_PrMasterY + 952)


            lfntCourier10 = New Drawing.Font("Arial", 7, Drawing.FontStyle.Regular)
            lsngTempX = mf_PrMasterX + 7
            lsngTempY = mf_PrMasterY + 955
            lcolGfx.DrawString("Taxpayer's signature", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)
            ' Cell dividers are at X+363 and X+590. The data pass draws the signer name at X+366
            ' and the title at X+591, both at Y+963, just inside each cell.
            lcolGfx.DrawLine(lcolPenThin, mf_PrMasterX + 363, mf_PrMasterY + 952, mf_PrMasterX + 363, mf_PrMasterY + 984)

            lfntCourier10 = New Drawing.Font("Arial", 7, Drawing.FontStyle.Regular)
            lsngTempX = mf_PrMasterX + 366
            lsngTempY = mf_PrMasterY + 953
            lcolGfx.DrawString("Signer's name", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)
            lfntCourier10 = New Drawing.Font("Arial", 6.5, Drawing.FontStyle.Italic)
            lsngTempX = mf_PrMasterX + 430
            lsngTempY = mf_PrMasterY + 953
            lcolGfx.DrawString("(please print)", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)

            lcolGfx.DrawLine(lcolPenThin, mf_PrMasterX + 590, mf_PrMasterY + 952, mf_PrMasterX + 590, mf_PrMasterY + 984)
            lfntCourier10 = New Drawing.Font("Arial", 7, Drawing.FontStyle.Regular)
            lsngTempX = mf_PrMasterX + 591
            lsngTempY = mf_PrMasterY + 953
            lcolGfx.DrawString("Title", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)

            lsngTempX = mf_PrMasterX + 12
            lsngTempY = mf_PrMasterY + 1006
            ' Filled circle in the lower left corner of the front, below the signature block.
            lcolGfx.FillEllipse(lbrsBlack, lsngTempX, lsngTempY, 13, 13)
            lfntCourier10 = New Drawing.Font("Arial", 7, Drawing.FontStyle.Regular)
            lsngTempX = mf_PrMasterX + 47
            lsngTempY = mf_PrMasterY + 985
            ' Captions for the date and telephone entries below the signature box. The data pass
            ' draws the telephone pieces at Y+997, starting from X+158.
            lcolGfx.DrawString("Date", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)
            lsngTempX = mf_PrMasterX + 147
            lsngTempY = mf_PrMasterY + 985
            lcolGfx.DrawString("Telephone number", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)
        End If

        'print the header information: only if actual printing or displaying
        If moPrArgs.IsDisplayed = True And mf_PrIsTest = False Or mf_PrIsPrinted = True Then
            'print the UI employer registration number
            lsngTempX = mf_PrX + 140
            ' Y+59 puts the ID level with the registration label drawn at Y+58.
            lsngTempY = mf_PrY + 59
            ' StateAccountUI must exist in the report. The formatter appends a check digit when
            ' the value is a 7-digit number.
            lstrTempStr2 = moPrArgs.RpXML.SelectSingleNode("//Company/StateAccountUI").InnerText
            ' After this call the text is either eight characters ending in the check digit, or
            ' the stripped input. The length tests below tell the two apart.
            lstrTempStr2 = Format_MN_Unemployment_ID(lstrTempStr2)

            ' Ink output prints one string with spaces inserted, so the check digit falls into its
            ' own box. Other output types draw the pieces at fixed offsets instead. Both layouts
            ' place the last character in the separate check box.
            If moPrArgs.OutputType = PrBase.PrintTypes.ptInkTwoPage Then
                ' For an 8-character UI ID, two spaces go before the check digit. For example
                ' "12345674" prints as "1234567  4".
                If lstrTempStr2.Length = 8 Then lstrTempStr2 = lstrTempStr2.Insert(7, "  ")
                ' Drawn with the base moPrFont and moPrBrush, like the other data text on the
                ' page.
                lcolGfx.DrawString(lstrTempStr2, moPrFont, moPrBrush, lsngTempX, lsngTempY)
            Else
                ' Only an 8-character result carries a check digit. Any other length is what the
                ' formatter returned unchanged, and is drawn as one piece.
                If lstrTempStr2.Length = 8 Then
                    ' The first seven characters are the registration number itself, and the
                    ' eighth is the check digit added by the formatter.
                    lcolGfx.DrawString(lstrTempStr2.Substring(0, 7), moPrFont, moPrBrush, lsngTempX, lsngTempY)
                    ' The check digit is placed 115 units right of the ID start, over the separate
                    ' check box.
                    lcolGfx.DrawString(lstrTempStr2.Substring(7, 1), moPrFont, moPrBrush, lsngTempX + 115, lsngTempY)
                Else
                    lcolGfx.DrawString(lstrTempStr2, moPrFont, moPrBrush, lsngTempX, lsngTempY)
                End If
            End If

            lsngTempX = mf_PrX + 140
            lsngTempY = mf_PrY + 94
            ' The withholding ID goes 35 units lower, at Y+94, on the same X as the registration
            ' number. StateAccountWH must exist in the report.
            lstrTempStr2 = moPrArgs.RpXML.SelectSingleNode("//Company/StateAccountWH").InnerText
            ' The formatter returns 10 characters for a 9-character ID and 12 for an 11-character
            ' one. The branches below lay out exactly those two shapes.
            lstrTempStr2 = Format_MN_Withholding_ID(lstrTempStr2)

            If moPrArgs.OutputType = PrBase.PrintTypes.ptInkTwoPage Then
                ' For a 10-character ID, four spaces go before the check digit. For a 12-character
                ' ID, two spaces go before it. Either way the last character lands in the check
                ' box.
                If lstrTempStr2.Length = 10 Then
                    ' For example, "1234567893" becomes "123456789    3".
                    lstrTempStr2 = lstrTempStr2.Insert(9, "    ")
                ElseIf lstrTempStr2.Length = 12 Then
                    ' For a 12-character result, the two spaces go between the eleventh character
                    ' and the check digit. The digit then lands under the same check box as in the
                    ' 10-character case.
                    lstrTempStr2 = lstrTempStr2.Insert(11, "  ")
                End If

                lcolGfx.DrawString(lstrTempStr2, moPrFont, moPrBrush, lsngTempX, lsngTempY)
            Else
                If lstrTempStr2.Length = 10 Then
                    ' Non-ink output places the pieces at fixed offsets instead of relying on
                    ' inserted spaces.
                    lcolGfx.DrawString(lstrTempStr2.Substring(0, 9), moPrFont, moPrBrush, lsngTempX, lsngTempY)
                    ' The 10-character shape prints the first 9 characters at the start and the
                    ' check digit 190 units right.
                    lcolGfx.DrawString(lstrTempStr2.Substring(9, 1), moPrFont, moPrBrush, lsngTempX + 190, lsngTempY)
                ElseIf lstrTempStr2.Length = 12 Then
                    lcolGfx.DrawString(lstrTempStr2.Substring(0, 9), moPrFont, moPrBrush, lsngTempX, lsngTempY)
                    ' The 12-character shape prints three pieces: the first 9 characters at the
                    ' start, characters 10 and 11 at +125, and the check digit at +190.
                    lcolGfx.DrawString(lstrTempStr2.Substring(9, 2), moPrFont, moPrBrush, lsngTempX + 125, lsngTempY)
                    lcolGfx.DrawString(lstrTempStr2.Substring(11, 1), moPrFont, moPrBrush, lsngTempX + 190, lsngTempY)
                Else
                    ' Any length other than 10 or 12 comes back from the formatter unchanged,
                    ' without a check digit, and is printed in one piece.
                    lcolGfx.DrawString(lstrTempStr2, moPrFont, moPrBrush, lsngTempX, lsngTempY)
                End If
            End If

            'print the quarter
            lstrTempStr1 = moPrArgs.RpXML.SelectSingleNode("//ReportPeriod/Quarter").InnerText
            ' Quarter must be "1" to "4". Each value moves the X to the box over that quarter's
            ' date range.
            Select Case lstrTempStr1
                Case "1"
                    lsngTempX = mf_PrX + 391
                Case "2"
                    lsngTempX = mf_PrX + 445
                Case "3"
                    lsngTempX = mf_PrX + 506
                Case "4"
                    lsngTempX = mf_PrX + 562
            End Select
            ' All four quarter marks share Y+78, the row of the tax-year entry.
            lsngTempY = mf_PrY + 78
            lcolGfx.DrawString("X", moPrFont, moPrBrush, lsngTempX, lsngTempY)

            'print the year
            lstrTempStr1 = moPrArgs.RpXML.SelectSingleNode("//ReportPeriod/Year").InnerText
            ' Keeps the last two digits of a four-digit year, e.g. "2007" prints "07". The text
            ' must be at least four characters long.
            lstrTempStr1 = lstrTempStr1.Substring(2, 2)
            ' The two year digits go at X+608, under the artwork's "Y   Y" placeholder.
            lsngTempX = mf_PrX + 608
            lsngTempY = mf_PrY + 78
            lcolGfx.DrawString(lstrTempStr1, moPrFont, moPrBrush, lsngTempX, lsngTempY)

            'print the employer name
            lstrTempStr1 = moPrArgs.RpXML.SelectSingleNode("//Company/Name").InnerText.ToUpper
            ' The employer name is upper-cased but not truncated. A long name can run past the
            ' underline.
            lsngTempX = mf_PrX
            ' Y+132 places the name just above the underline that the artwork draws at Y+153.
            lsngTempY = mf_PrY + 132
            lcolGfx.DrawString(lstrTempStr1, moPrFont, moPrBrush, lsngTempX, lsngTempY)

            'print the rates
            lfntCourier10 = New Drawing.Font("Courier New", 10, Drawing.FontStyle.Regular)
            ' Rates use the local Courier font and black brush, not moPrFont. The text must
            ' contain a "." for the split. For example "3.4" puts "3" in the small box and "4" in
            ' the wider box after the dot.
            lstrTempStr1 = moPrArgs.RpXML.SelectSingleNode("//UIData/UI_Rate").InnerText
            ' The whole part is everything before the first ".", and the fraction is everything
            ' after it.
            lstrTempStr2 = lstrTempStr1.Substring(0, lstrTempStr1.IndexOf("."))
            ' The whole part of the rate goes in the 16-wide box drawn at X+69. For "3.4" that is
            ' "3".
            lsngTempX = mf_PrX + 70
            lsngTempY = mf_PrY + 349
            lcolGfx.DrawString(lstrTempStr2, lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)
            lstrTempStr2 = lstrTempStr1.Substring(lstrTempStr1.IndexOf(".") + 1)
            ' The text after the point is drawn as it stands, starting in the 50-wide box at
            ' X+102. For example, "3.125" prints "125".
            lsngTempX = mf_PrX + 102
            lsngTempY = mf_PrY + 349
            lcolGfx.DrawString(lstrTempStr2, lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)
        End If

        'print the return amounts and employee data
        If moPrArgs.IsDisplayed = True And mf_PrIsTest = False Or mf_PrIsAdditionalPrinted = True Then
            'print the Seasonal flag
            lstrTempStr1 = moPrArgs.RpXML.SelectSingleNode("//AdditionalData/Seasonal").InnerText
            ' This is an exact, case-sensitive match on "True". The constructor instead parses
            ' TestPrint with CBool, which accepts any case.
            If lstrTempStr1 = "True" Then
                ' The seasonal mark lands at the end of the dotted leader that the artwork draws
                ' at Y+130.
                lsngTempX = mf_PrX + 619
                lsngTempY = mf_PrY + 112
                lcolGfx.DrawString("X", moPrFont, moPrBrush, lsngTempX, lsngTempY)
            End If

            'print employee count
            lstrTempStr1 = moPrArgs.RpXML.SelectSingleNode("//EmployeeCount/Month1").InnerText.ToUpper
            ' The count is right-aligned by subtracting its measured width from the box's right
            ' edge. Wider numbers therefore grow to the left.
            lsngTempX = mf_PrX + 373 - lcolGfx.MeasureString(lstrTempStr1, moPrFont).Width
            ' Y+178 is the lower half of the count boxes, below the rule 20 units from their top.
            lsngTempY = mf_PrY + 178
            lcolGfx.DrawString(lstrTempStr1, moPrFont, moPrBrush, lsngTempX, lsngTempY)

            lstrTempStr1 = moPrArgs.RpXML.SelectSingleNode("//EmployeeCount/Month2").InnerText.ToUpper
            ' The second month's count is right-aligned to X+498, inside the box that starts at
            ' X+389.
            lsngTempX = mf_PrX + 498 - lcolGfx.MeasureString(lstrTempStr1, moPrFont).Width
            lsngTempY = mf_PrY + 178
            lcolGfx.DrawString(lstrTempStr1, moPrFont, moPrBrush, lsngTempX, lsngTempY)

            lstrTempStr1 = moPrArgs.RpXML.SelectSingleNode("//EmployeeCount/Month3").InnerText.ToUpper
            ' The third month's count is right-aligned to X+623, inside the box that starts at
            ' X+514.
            lsngTempX = mf_PrX + 623 - lcolGfx.MeasureString(lstrTempStr1, moPrFont).Width
            lsngTempY = mf_PrY + 178
            lcolGfx.DrawString(lstrTempStr1, moPrFont, moPrBrush, lsngTempX, lsngTempY)

            'print part A data
            lstrTempStr1 = moPrArgs.RpXML.SelectSingleNode("//UIData/UI_TotalRemuneration").InnerText
            ' Only the dollars are kept for the first three Part A amounts. The digits after the
            ' point are dropped, and the form's pre-printed 00 shows instead. For "12345.67" this
            ' prints "12345".
            lstrTempStr1 = lstrTempStr1.Substring(0, lstrTempStr1.IndexOf("."))
            ' Right-aligned so the last digit ends at X+315, 8 units inside the box edge at X+323.
            lsngTempX = mf_PrX + 315 - lcolGfx.MeasureString(lstrTempStr1, moPrFont).Width
            lsngTempY = mf_PrY + 246
            lcolGfx.DrawString(lstrTempStr1, moPrFont, moPrBrush, lsngTempX, lsngTempY)

            lstrTempStr1 = moPrArgs.RpXML.SelectSingleNode("//UIData/UI_ExcessWages").InnerText
            lstrTempStr1 = lstrTempStr1.Substring(0, lstrTempStr1.IndexOf("."))
            lsngTempX = mf_PrX + 315 - lcolGfx.MeasureString(lstrTempStr1, moPrFont).Width
            lsngTempY = mf_PrY + 280
            lcolGfx.DrawString(lstrTempStr1, moPrFont, moPrBrush, lsngTempX, lsngTempY)

            lstrTempStr1 = moPrArgs.RpXML.SelectSingleNode("//UIData/UI_SubjectWages").InnerText
            lstrTempStr1 = lstrTempStr1.Substring(0, lstrTempStr1.IndexOf("."))
            lsngTempX = mf_PrX + 315 - lcolGfx.MeasureString(lstrTempStr1, moPrFont).Width
            lsngTempY = mf_PrY + 314
            lcolGfx.DrawString(lstrTempStr1, moPrFont, moPrBrush, lsngTempX, lsngTempY)

            lstrTempStr1 = moPrArgs.RpXML.SelectSingleNode("//UIData/UI_TaxDue").InnerText
            ' From this amount on, each value is split twice: dollars before the point and cents
            ' after it, and both parts are drawn.
            lstrTempStr2 = lstrTempStr1.Substring(0, lstrTempStr1.IndexOf("."))
            lsngTempX = mf_PrX + 315 - lcolGfx.MeasureString(lstrTempStr2, moPrFont).Width
            lsngTempY = mf_PrY + 346
            lcolGfx.DrawString(lstrTempStr2, moPrFont, moPrBrush, lsngTempX, lsngTempY)
            ' The cents text is taken as it stands after the point and is not padded. A value like
            ' "12.5" prints "5" in the cents box.
            lstrTempStr2 = lstrTempStr1.Substring(lstrTempStr1.IndexOf(".") + 1)
            ' Cents start at X+335, just inside the cents box that begins at X+331.
            lsngTempX = mf_PrX + 335
            lsngTempY = mf_PrY + 346
            lcolGfx.DrawString(lstrTempStr2, moPrFont, moPrBrush, lsngTempX, lsngTempY)

            lstrTempStr1 = moPrArgs.RpXML.SelectSingleNode("//UIData/UI_RSFAmountDue").InnerText
            ' The re-employment service fund amount uses the fifth Part A row, Y+380, with the
            ' same dollars and cents placement.
            lstrTempStr2 = lstrTempStr1.Substring(0, lstrTempStr1.IndexOf("."))
            lsngTempX = mf_PrX + 315 - lcolGfx.MeasureString(lstrTempStr2, moPrFont).Width
            lsngTempY = mf_PrY + 380
            lcolGfx.DrawString(lstrTempStr2, moPrFont, moPrBrush, lsngTempX, lsngTempY)
            lstrTempStr2 = lstrTempStr1.Substring(lstrTempStr1.IndexOf(".") + 1)
            lsngTempX = mf_PrX + 335
            lsngTempY = mf_PrY + 380
            lcolGfx.DrawString(lstrTempStr2, moPrFont, moPrBrush, lsngTempX, lsngTempY)

            ' This amount is read from AdditionalData rather than UIData, but it is split and
            ' placed in the sixth row, Y+414, the same way.
            lstrTempStr1 = moPrArgs.RpXML.SelectSingleNode("//AdditionalData/Underpaid").InnerText
            lstrTempStr2 = lstrTempStr1.Substring(0, lstrTempStr1.IndexOf("."))
            lsngTempX = mf_PrX + 315 - lcolGfx.MeasureString(lstrTempStr2, moPrFont).Width
            lsngTempY = mf_PrY + 414
            lcolGfx.DrawString(lstrTempStr2, moPrFont, moPrBrush, lsngTempX, lsngTempY)
            lstrTempStr2 = lstrTempStr1.Substring(lstrTempStr1.IndexOf(".") + 1)
            lsngTempX = mf_PrX + 335
            lsngTempY = mf_PrY + 414
            lcolGfx.DrawString(lstrTempStr2, moPrFont, moPrBrush, lsngTempX, lsngTempY)

            lstrTempStr1 = moPrArgs.RpXML.SelectSingleNode("//UIData/UI_SubTotal").InnerText
            ' The subtotal fills the seventh row, Y+445, which is the first row of the last group
            ' of four boxes.
            lstrTempStr2 = lstrTempStr1.Substring(0, lstrTempStr1.IndexOf("."))
            lsngTempX = mf_PrX + 315 - lcolGfx.MeasureString(lstrTempStr2, moPrFont).Width
            lsngTempY = mf_PrY + 445
            lcolGfx.DrawString(lstrTempStr2, moPrFont, moPrBrush, lsngTempX, lsngTempY)
            lstrTempStr2 = lstrTempStr1.Substring(lstrTempStr1.IndexOf(".") + 1)
            lsngTempX = mf_PrX + 335
            lsngTempY = mf_PrY + 445
            lcolGfx.DrawString(lstrTempStr2, moPrFont, moPrBrush, lsngTempX, lsngTempY)

            lstrTempStr1 = moPrArgs.RpXML.SelectSingleNode("//UIData/UI_PreviousOverpayment").InnerText
            ' The previous overpayment goes in the eighth row, Y+479.
            lstrTempStr2 = lstrTempStr1.Substring(0, lstrTempStr1.IndexOf("."))
            lsngTempX = mf_PrX + 315 - lcolGfx.MeasureString(lstrTempStr2, moPrFont).Width
            lsngTempY = mf_PrY + 479
            lcolGfx.DrawString(lstrTempStr2, moPrFont, moPrBrush, lsngTempX, lsngTempY)
            lstrTempStr2 = lstrTempStr1.Substring(lstrTempStr1.IndexOf(".") + 1)
            lsngTempX = mf_PrX + 335
            lsngTempY = mf_PrY + 479
            lcolGfx.DrawString(lstrTempStr2, moPrFont, moPrBrush, lsngTempX, lsngTempY)

            lstrTempStr1 = moPrArgs.RpXML.SelectSingleNode("//UIData/UI_Total").InnerText
            ' The total amount due goes in the ninth row, Y+513.
            lstrTempStr2 = lstrTempStr1.Substring(0, lstrTempStr1.IndexOf("."))
            lsngTempX = mf_PrX + 315 - lcolGfx.MeasureString(lstrTempStr2, moPrFont).Width
            lsngTempY = mf_PrY + 513
            lcolGfx.DrawString(lstrTempStr2, moPrFont, moPrBrush, lsngTempX, lsngTempY)
            lstrTempStr2 = lstrTempStr1.Substring(lstrTempStr1.IndexOf(".") + 1)
            lsngTempX = mf_PrX + 335
            lsngTempY = mf_PrY + 513
            lcolGfx.DrawString(lstrTempStr2, moPrFont, moPrBrush, lsngTempX, lsngTempY)

            ' The full overpayment text stays in lstrTempStr1 after the split, so the refund test
            ' that follows can read the whole value.
            lstrTempStr1 = moPrArgs.RpXML.SelectSingleNode("//UIData/UI_OverPayment").InnerText
            lstrTempStr2 = lstrTempStr1.Substring(0, lstrTempStr1.IndexOf("."))
            lsngTempX = mf_PrX + 315 - lcolGfx.MeasureString(lstrTempStr2, moPrFont).Width
            lsngTempY = mf_PrY + 547
            lcolGfx.DrawString(lstrTempStr2, moPrFont, moPrBrush, lsngTempX, lsngTempY)
            lstrTempStr2 = lstrTempStr1.Substring(lstrTempStr1.IndexOf(".") + 1)
            lsngTempX = mf_PrX + 335
            lsngTempY = mf_PrY + 547
            lcolGfx.DrawString(lstrTempStr2, moPrFont, moPrBrush, lsngTempX, lsngTempY)

            'print the refund flag if overpaid
            If IsNumeric(lstrTempStr1) Then
                ' lstrTempStr1 still holds the full overpayment text here, since only lstrTempStr2
                ' was split. The IsNumeric test keeps CType from failing on non-numeric text. The
                ' refund box is marked only when the overpayment is positive and UIRefund is
                ' "True".
                If CType(lstrTempStr1, Decimal) > 0 Then
                    'print the refund flag
                    If moPrArgs.RpXML.SelectSingleNode("//AdditionalData/UIRefund").InnerText = "True" Then
                        ' The refund mark lands at X+182, Y+581, on the dotted leader after the
                        ' apply-or-refund caption.
                        lsngTempX = mf_PrX + 182
                        lsngTempY = mf_PrY + 581
                        lcolGfx.DrawString("X", moPrFont, moPrBrush, lsngTempX, lsngTempY)
                    End If
                End If
            End If

            'print Part B
            lstrTempStr1 = moPrArgs.RpXML.SelectSingleNode("//UIData/UI_WHStateTax").InnerText
            ' Part B dollars are right-aligned to end at X+698, and cents start at X+718.
            lstrTempStr2 = lstrTempStr1.Substring(0, lstrTempStr1.IndexOf("."))
            ' Part B amounts follow the same dollars and cents pattern in the right-hand column.
            ' The State withholding comes first, at Y+246.
            lsngTempX = mf_PrX + 698 - lcolGfx.MeasureString(lstrTempStr2, moPrFont).Width
            lsngTempY = mf_PrY + 246
            lcolGfx.DrawString(lstrTempStr2, moPrFont, moPrBrush, lsngTempX, lsngTempY)
            lstrTempStr2 = lstrTempStr1.Substring(lstrTempStr1.IndexOf(".") + 1)
            lsngTempX = mf_PrX + 718
            lsngTempY = mf_PrY + 246
            lcolGfx.DrawString(lstrTempStr2, moPrFont, moPrBrush, lsngTempX, lsngTempY)

            lstrTempStr1 = moPrArgs.RpXML.SelectSingleNode("//UIData/UI_WHCityTax").InnerText
            lstrTempStr2 = lstrTempStr1.Substring(0, lstrTempStr1.IndexOf("."))
            ' City withholding goes in the second Part B row, Y+280.
            lsngTempX = mf_PrX + 698 - lcolGfx.MeasureString(lstrTempStr2, moPrFont).Width
            lsngTempY = mf_PrY + 280
            lcolGfx.DrawString(lstrTempStr2, moPrFont, moPrBrush, lsngTempX, lsngTempY)
            lstrTempStr2 = lstrTempStr1.Substring(lstrTempStr1.IndexOf(".") + 1)
            lsngTempX = mf_PrX + 718
            lsngTempY = mf_PrY + 280
            lcolGfx.DrawString(lstrTempStr2, moPrFont, moPrBrush, lsngTempX, lsngTempY)

            lstrTempStr1 = moPrArgs.RpXML.SelectSingleNode("//UIData/UI_WHYonkersTax").InnerText
            lstrTempStr2 = lstrTempStr1.Substring(0, lstrTempStr1.IndexOf("."))
            ' Yonkers withholding goes in the third Part B row, Y+314.
            lsngTempX = mf_PrX + 698 - lcolGfx.MeasureString(lstrTempStr2, moPrFont).Width
            lsngTempY = mf_PrY + 314
            lcolGfx.DrawString(lstrTempStr2, moPrFont, moPrBrush, lsngTempX, lsngTempY)
            lstrTempStr2 = lstrTempStr1.Substring(lstrTempStr1.IndexOf(".") + 1)
            lsngTempX = mf_PrX + 718
            lsngTempY = mf_PrY + 314
            lcolGfx.DrawString(lstrTempStr2, moPrFont, moPrBrush, lsngTempX, lsngTempY)

            lstrTempStr1 = moPrArgs.RpXML.SelectSingleNode("//UIData/UI_WHTotalTax").InnerText
            lstrTempStr2 = lstrTempStr1.Substring(0, lstrTempStr1.IndexOf("."))
            ' The total tax withheld fills the fourth row, Y+346.
            lsngTempX = mf_PrX + 698 - lcolGfx.MeasureString(lstrTempStr2, moPrFont).Width
            lsngTempY = mf_PrY + 346
            lcolGfx.DrawString(lstrTempStr2, moPrFont, moPrBrush, lsngTempX, lsngTempY)
            lstrTempStr2 = lstrTempStr1.Substring(lstrTempStr1.IndexOf(".") + 1)
            lsngTempX = mf_PrX + 718
            lsngTempY = mf_PrY + 346
            lcolGfx.DrawString(lstrTempStr2, moPrFont, moPrBrush, lsngTempX, lsngTempY)

            lstrTempStr1 = moPrArgs.RpXML.SelectSingleNode("//UIData/UI_WHCredit").InnerText
            lstrTempStr2 = lstrTempStr1.Substring(0, lstrTempStr1.IndexOf("."))
            ' The credit from the previous quarter fills the fifth row, Y+380, the last row of the
            ' 33.3 group.
            lsngTempX = mf_PrX + 698 - lcolGfx.MeasureString(lstrTempStr2, moPrFont).Width
            lsngTempY = mf_PrY + 380
            lcolGfx.DrawString(lstrTempStr2, moPrFont, moPrBrush, lsngTempX, lsngTempY)
            lstrTempStr2 = lstrTempStr1.Substring(lstrTempStr1.IndexOf(".") + 1)
            lsngTempX = mf_PrX + 718
            lsngTempY = mf_PrY + 380
            lcolGfx.DrawString(lstrTempStr2, moPrFont, moPrBrush, lsngTempX, lsngTempY)

            lstrTempStr1 = moPrArgs.RpXML.SelectSingleNode("//UIData/UI_WHDeposits").InnerText
            lstrTempStr2 = lstrTempStr1.Substring(0, lstrTempStr1.IndexOf("."))
            ' Deposits fill the first row of the 33.6 group, Y+411.
            lsngTempX = mf_PrX + 698 - lcolGfx.MeasureString(lstrTempStr2, moPrFont).Width
            lsngTempY = mf_PrY + 411
            lcolGfx.DrawString(lstrTempStr2, moPrFont, moPrBrush, lsngTempX, lsngTempY)
            lstrTempStr2 = lstrTempStr1.Substring(lstrTempStr1.IndexOf(".") + 1)
            lsngTempX = mf_PrX + 718
            lsngTempY = mf_PrY + 411
            lcolGfx.DrawString(lstrTempStr2, moPrFont, moPrBrush, lsngTempX, lsngTempY)

            ' Part B rows six to nine use the 33.6 step, so their Y values (411, 445, 478, 512) do
            ' not quite match the Part A rows beside them.
            lstrTempStr1 = moPrArgs.RpXML.SelectSingleNode("//UIData/UI_WHTotalDeposits").InnerText
            lstrTempStr2 = lstrTempStr1.Substring(0, lstrTempStr1.IndexOf("."))
            lsngTempX = mf_PrX + 698 - lcolGfx.MeasureString(lstrTempStr2, moPrFont).Width
            lsngTempY = mf_PrY + 445
            lcolGfx.DrawString(lstrTempStr2, moPrFont, moPrBrush, lsngTempX, lsngTempY)
            lstrTempStr2 = lstrTempStr1.Substring(lstrTempStr1.IndexOf(".") + 1)
            lsngTempX = mf_PrX + 718
            lsngTempY = mf_PrY + 445
            lcolGfx.DrawString(lstrTempStr2, moPrFont, moPrBrush, lsngTempX, lsngTempY)

            lstrTempStr1 = moPrArgs.RpXML.SelectSingleNode("//UIData/UI_WHAmountDue").InnerText
            lstrTempStr2 = lstrTempStr1.Substring(0, lstrTempStr1.IndexOf("."))
            ' The withholding amount due goes at Y+478.
            lsngTempX = mf_PrX + 698 - lcolGfx.MeasureString(lstrTempStr2, moPrFont).Width
            lsngTempY = mf_PrY + 478
            lcolGfx.DrawString(lstrTempStr2, moPrFont, moPrBrush, lsngTempX, lsngTempY)
            lstrTempStr2 = lstrTempStr1.Substring(lstrTempStr1.IndexOf(".") + 1)
            lsngTempX = mf_PrX + 718
            lsngTempY = mf_PrY + 478
            lcolGfx.DrawString(lstrTempStr2, moPrFont, moPrBrush, lsngTempX, lsngTempY)

            lstrTempStr1 = moPrArgs.RpXML.SelectSingleNode("//UIData/UI_WHOverpaid").InnerText
            lstrTempStr2 = lstrTempStr1.Substring(0, lstrTempStr1.IndexOf("."))
            ' The withholding overpayment goes at Y+512. As with UI, the full text is kept in
            ' lstrTempStr1 for the box test below.
            lsngTempX = mf_PrX + 698 - lcolGfx.MeasureString(lstrTempStr2, moPrFont).Width
            lsngTempY = mf_PrY + 512
            lcolGfx.DrawString(lstrTempStr2, moPrFont, moPrBrush, lsngTempX, lsngTempY)
            lstrTempStr2 = lstrTempStr1.Substring(lstrTempStr1.IndexOf(".") + 1)
            lsngTempX = mf_PrX + 718
            lsngTempY = mf_PrY + 512
            lcolGfx.DrawString(lstrTempStr2, moPrFont, moPrBrush, lsngTempX, lsngTempY)

            'print the refund or credit flags if overpaid
            If IsNumeric(lstrTempStr1) Then
                ' Withholding overpayment follows the same rule as UI. A positive UI_WHOverpaid
                ' marks exactly one of the two boxes. WTRefund "True" selects box 20a (refund),
                ' and any other value selects 20b (credit to next quarter).
                If CType(lstrTempStr1, Decimal) > 0 Then
                    'print the refund or credit flag
                    If moPrArgs.RpXML.SelectSingleNode("//AdditionalData/WTRefund").InnerText = "True" Then
                        ' Box 20a is on the left leader, at X+540, Y+546.
                        lsngTempX = mf_PrX + 540
                        lsngTempY = mf_PrY + 546
                        lcolGfx.DrawString("X", moPrFont, moPrBrush, lsngTempX, lsngTempY)
                    Else
                        ' Box 20b is on the right leader, at X+730, Y+547.
                        lsngTempX = mf_PrX + 730
                        lsngTempY = mf_PrY + 547
                        lcolGfx.DrawString("X", moPrFont, moPrBrush, lsngTempX, lsngTempY)
                    End If
                End If
            End If


            'print total payment due
            lstrTempStr1 = moPrArgs.RpXML.SelectSingleNode("//UIData/UI_TotalPaymentDue").InnerText
            ' Total payment due follows the Part B column alignment.
            lstrTempStr2 = lstrTempStr1.Substring(0, lstrTempStr1.IndexOf("."))
            ' Right-aligned to X+698, inside the 150-wide box that starts at X+557.
            lsngTempX = mf_PrX + 698 - lcolGfx.MeasureString(lstrTempStr2, moPrFont).Width
            lsngTempY = mf_PrY + 595
            lcolGfx.DrawString(lstrTempStr2, moPrFont, moPrBrush, lsngTempX, lsngTempY)
            lstrTempStr2 = lstrTempStr1.Substring(lstrTempStr1.IndexOf(".") + 1)
            lsngTempX = mf_PrX + 718
            lsngTempY = mf_PrY + 595
            lcolGfx.DrawString(lstrTempStr2, moPrFont, moPrBrush, lsngTempX, lsngTempY)

            'total number of employees on the return
            Dim llngEmpTotal As Integer = CInt(moPrArgs.RpXML.SelectSingleNode("//WageList/Employees").InnerText)

            'Use quarter 4 flag to determine whether to print columns d and e.
            If moPrArgs.RpXML.SelectSingleNode("//ReportPeriod/Quarter").InnerText = "4" Then
                ' Only the exact text "4" counts as quarter 4.
                lblnIsQuarter4 = True
            Else
                ' A blank Quarter, or text such as "04", also leaves columns d and e empty on the
                ' front.
                lblnIsQuarter4 = False
            End If

            'print employee data
            If llngEmpTotal <= 5 Then
                ' The front page has exactly five employee rows, drawn by the 0-to-4 loop in the
                ' form layer.
                lintTempInt = 0
                ' Employee rows come from the Page 1 node, but the five-row limit above comes from
                ' the report-wide WageList count. With more than five employees Part C is left
                ' empty, and the rows are printed on the attachment pages instead.
                larrXML = moPrArgs.RpXML.SelectNodes("//Page[@Number=1]/Employee")

                ' The loop itself has no row limit. It relies on the Page 1 node holding at most
                ' five Employee children whenever the WageList count is five or fewer.
                For Each larrNode In larrXML
                    ' SSAN must exist under each Employee. For example, "123-45-6789" prints as
                    ' "123456789".
                    lstrTempStr1 = larrNode.SelectSingleNode("SSAN").InnerText
                    lstrTempStr1 = lstrTempStr1.Replace("-", "")
                    ' The SSN is centred in the 152-wide column. Both the gap and its half are
                    ' rounded to whole units. For a text 80 wide, (152 − 80) / 2 = 36, so it
                    ' starts at X+4+36.
                    lsngTempSng = CInt(152 - lcolGfx.MeasureString(lstrTempStr1, moPrFont).Width())
                    ' CInt rounds halves to the nearest even number. So an odd gap such as 73
                    ' gives 36.5, which becomes 36.
                    lsngTempSng = CInt(lsngTempSng / 2)
                    ' The extra 4 matches the left border of column a at X+4.
                    lsngTempX = mf_PrX + 4 + lsngTempSng
                    ' Rows here are 33.4 apart without rounding, while the form lines use
                    ' whole-unit steps. The two can differ by less than one unit per row.
                    lsngTempY = mf_PrY + 743 + (33.4F * lintTempInt)
                    lcolGfx.DrawString(lstrTempStr1, moPrFont, moPrBrush, lsngTempX, lsngTempY)

                    ' The name is built as LAST, FIRST M and upper-cased. For example "Last",
                    ' "First" and "Middle" give "LAST, FIRST M".
                    lstrTempStr1 = larrNode.SelectSingleNode("LastName").InnerText.ToUpper
                    lstrTempStr1 = lstrTempStr1 & ", "
                    lstrTempStr1 = lstrTempStr1 & larrNode.SelectSingleNode("FirstName").InnerText.ToUpper
                    lstrTempStr1 = lstrTempStr1 & " "
                    lstrTempStr2 = larrNode.SelectSingleNode("MiddleName").InnerText.ToUpper
                    ' Only the first letter of the middle name is used. An empty middle name
                    ' leaves a trailing space after the first name.
                    If lstrTempStr2.Length > 0 Then lstrTempStr1 = lstrTempStr1 & lstrTempStr2.Substring(0, 1)
                    ' The combined name is cut to 21 characters to fit column b. The attachment
                    ' column is narrower and cuts at 18.
                    If lstrTempStr1.Length > 21 Then lstrTempStr1 = lstrTempStr1.Substring(0, 21)
                    ' Column b text starts at X+159, just right of the divider at X+154.
                    lsngTempX = mf_PrX + 159
                    lsngTempY = mf_PrY + 743 + (33.4F * lintTempInt)
                    lcolGfx.DrawString(lstrTempStr1, moPrFont, moPrBrush, lsngTempX, lsngTempY)

                    ' UIWages must contain a "." for the split below.
                    lstrTempStr1 = larrNode.SelectSingleNode("UIWages").InnerText
                    lstrTempStr2 = lstrTempStr1.Substring(0, lstrTempStr1.IndexOf("."))
                    ' Column c dollars end at X+492 and cents start at X+509, in the small box
                    ' after the dot.
                    lsngTempX = mf_PrX + 492 - lcolGfx.MeasureString(lstrTempStr2, moPrFont).Width
                    lsngTempY = mf_PrY + 743 + (33.4F * lintTempInt)
                    lcolGfx.DrawString(lstrTempStr2, moPrFont, moPrBrush, lsngTempX, lsngTempY)
                    lstrTempStr2 = lstrTempStr1.Substring(lstrTempStr1.IndexOf(".") + 1)
                    lsngTempX = mf_PrX + 509
                    lsngTempY = mf_PrY + 743 + (33.4F * lintTempInt)
                    lcolGfx.DrawString(lstrTempStr2, moPrFont, moPrBrush, lsngTempX, lsngTempY)

                    ' Columns d and e (annual gross and annual withholding) are filled only for
                    ' quarter 4. In other quarters they stay blank.
                    If lblnIsQuarter4 Then
                        ' Column d dollars end at X+651 and cents start at X+655.
                        lstrTempStr1 = larrNode.SelectSingleNode("WHWages").InnerText
                        lstrTempStr2 = lstrTempStr1.Substring(0, lstrTempStr1.IndexOf("."))
                        lsngTempX = mf_PrX + 651 - lcolGfx.MeasureString(lstrTempStr2, moPrFont).Width
                        lsngTempY = mf_PrY + 743 + (33.4F * lintTempInt)
                        lcolGfx.DrawString(lstrTempStr2, moPrFont, moPrBrush, lsngTempX, lsngTempY)
                        lstrTempStr2 = lstrTempStr1.Substring(lstrTempStr1.IndexOf(".") + 1)
                        lsngTempX = mf_PrX + 655
                        lsngTempY = mf_PrY + 743 + (33.4F * lintTempInt)
                        lcolGfx.DrawString(lstrTempStr2, moPrFont, moPrBrush, lsngTempX, lsngTempY)

                        ' Column e dollars end at X+758 and cents start at X+763.
                        lstrTempStr1 = larrNode.SelectSingleNode("WHAmount").InnerText
                        lstrTempStr2 = lstrTempStr1.Substring(0, lstrTempStr1.IndexOf("."))
                        lsngTempX = mf_PrX + 758 - lcolGfx.MeasureString(lstrTempStr2, moPrFont).Width
                        lsngTempY = mf_PrY + 743 + (33.4F * lintTempInt)
                        lcolGfx.DrawString(lstrTempStr2, moPrFont, moPrBrush, lsngTempX, lsngTempY)

                        lstrTempStr2 = lstrTempStr1.Substring(lstrTempStr1.IndexOf(".") + 1)
                        lsngTempX = mf_PrX + 763
                        lsngTempY = mf_PrY + 743 + (33.4F * lintTempInt)
                        lcolGfx.DrawString(lstrTempStr2, moPrFont, moPrBrush, lsngTempX, lsngTempY)
                    End If
                    'increment the employee counter
                    lintTempInt += 1
                Next

                'print total boxes
                lstrTempStr1 = moPrArgs.RpXML.SelectSingleNode("//Page[@Number=1]/UIWages").InnerText
                ' These totals come from the Page 1 node, not WageList, so they cover only the
                ' employees printed on this page.
                lstrTempStr2 = lstrTempStr1.Substring(0, lstrTempStr1.IndexOf("."))
                ' The totals row is drawn at Y+913, below the five employee rows, in the wider box
                ' the artwork draws at Y+910.
                lsngTempX = mf_PrX + 492 - lcolGfx.MeasureString(lstrTempStr2, moPrFont).Width
                lsngTempY = mf_PrY + 913
                lcolGfx.DrawString(lstrTempStr2, moPrFont, moPrBrush, lsngTempX, lsngTempY)
                lstrTempStr2 = lstrTempStr1.Substring(lstrTempStr1.IndexOf(".") + 1)
                lsngTempX = mf_PrX + 509
                lsngTempY = mf_PrY + 913
                lcolGfx.DrawString(lstrTempStr2, moPrFont, moPrBrush, lsngTempX, lsngTempY)

                If lblnIsQuarter4 Then
                    ' The annual totals come from the same Page 1 node. Like the employee rows
                    ' above, they are printed only for quarter 4.
                    lstrTempStr1 = moPrArgs.RpXML.SelectSingleNode("//Page[@Number=1]/WHWages").InnerText
                    lstrTempStr2 = lstrTempStr1.Substring(0, lstrTempStr1.IndexOf("."))
                    lsngTempX = mf_PrX + 651 - lcolGfx.MeasureString(lstrTempStr2, moPrFont).Width
                    lsngTempY = mf_PrY + 911
                    lcolGfx.DrawString(lstrTempStr2, moPrFont, moPrBrush, lsngTempX, lsngTempY)
                    lstrTempStr2 = lstrTempStr1.Substring(lstrTempStr1.IndexOf(".") + 1)
                    lsngTempX = mf_PrX + 655
                    lsngTempY = mf_PrY + 911
                    lcolGfx.DrawString(lstrTempStr2, moPrFont, moPrBrush, lsngTempX, lsngTempY)

                    lstrTempStr1 = moPrArgs.RpXML.SelectSingleNode("//Page[@Number=1]/WHAmount").InnerText
                    lstrTempStr2 = lstrTempStr1.Substring(0, lstrTempStr1.IndexOf("."))
                    lsngTempX = mf_PrX + 758 - lcolGfx.MeasureString(lstrTempStr2, moPrFont).Width
                    lsngTempY = mf_PrY + 911
                    lcolGfx.DrawString(lstrTempStr2, moPrFont, moPrBrush, lsngTempX, lsngTempY)
                    lstrTempStr2 = lstrTempStr1.Substring(lstrTempStr1.IndexOf(".") + 1)
                    lsngTempX = mf_PrX + 763
                    lsngTempY = mf_PrY + 911
                    lcolGfx.DrawString(lstrTempStr2, moPrFont, moPrBrush, lsngTempX, lsngTempY)
                End If
            End If

            'print signatory name and title
            lstrTempStr1 = moPrArgs.RpXML.SelectSingleNode("//Signatory/Name").InnerText.ToUpper
            ' The signatory name is cut to 21 characters and the title to 17, matching the widths
            ' of their boxes.
            If lstrTempStr1.Length > 21 Then lstrTempStr1 = lstrTempStr1.Substring(0, 21)
            ' The signer name sits in the cell that starts at X+363, 10 units below that cell's
            ' caption.
            lsngTempX = mf_PrX + 366
            lsngTempY = mf_PrY + 963
            lcolGfx.DrawString(lstrTempStr1, moPrFont, moPrBrush, lsngTempX, lsngTempY)
            lstrTempStr1 = moPrArgs.RpXML.SelectSingleNode("//Signatory/Title").InnerText.ToUpper
            If lstrTempStr1.Length > 17 Then lstrTempStr1 = lstrTempStr1.Substring(0, 17)
            lsngTempX = mf_PrX + 591
            lsngTempY = mf_PrY + 963
            lcolGfx.DrawString(lstrTempStr1, moPrFont, moPrBrush, lsngTempX, lsngTempY)

            'print signatory telephone number
            lstrTempStr1 = moPrArgs.RpXML.SelectSingleNode("//Signatory/Telephone").InnerText.ToUpper
            ' Punctuation and spaces are removed so the result can be split purely by its length.
            lstrTempStr1 = lstrTempStr1.Replace("(", "")
            ' For example, "(555) 123-4567" becomes "5551234567" after these four replacements.
            lstrTempStr1 = lstrTempStr1.Replace(")", "")
            lstrTempStr1 = lstrTempStr1.Replace("-", "")
            lstrTempStr1 = lstrTempStr1.Replace(" ", "")
            ' A 10-digit number fills all three boxes: area code at +158, exchange at +218, and
            ' line at +278.
            If lstrTempStr1.Length = 10 Then
                lstrTempStr2 = lstrTempStr1.Substring(0, 3)
                lsngTempX = mf_PrX + 158
                lsngTempY = mf_PrY + 997
                lcolGfx.DrawString(lstrTempStr2, moPrFont, moPrBrush, lsngTempX, lsngTempY)

                ' Characters 4 to 6 go in the middle box, and Substring(6) takes the rest. So
                ' "5551234567" prints as "555", "123" and "4567".
                lstrTempStr2 = lstrTempStr1.Substring(3, 3)
                lsngTempX = mf_PrX + 218
                lsngTempY = mf_PrY + 997
                lcolGfx.DrawString(lstrTempStr2, moPrFont, moPrBrush, lsngTempX, lsngTempY)

                lstrTempStr2 = lstrTempStr1.Substring(6)
                lsngTempX = mf_PrX + 278
                lsngTempY = mf_PrY + 997
                lcolGfx.DrawString(lstrTempStr2, moPrFont, moPrBrush, lsngTempX, lsngTempY)
            ElseIf lstrTempStr1.Length = 7 Then
                ' A 7-digit number has no area code, so the first box stays blank. The two parts
                ' go in the middle and right boxes.
                lstrTempStr2 = lstrTempStr1.Substring(0, 3)
                lsngTempX = mf_PrX + 218
                lsngTempY = mf_PrY + 997
                lcolGfx.DrawString(lstrTempStr2, moPrFont, moPrBrush, lsngTempX, lsngTempY)

                lstrTempStr2 = lstrTempStr1.Substring(3)
                lsngTempX = mf_PrX + 278
                lsngTempY = mf_PrY + 997
                lcolGfx.DrawString(lstrTempStr2, moPrFont, moPrBrush, lsngTempX, lsngTempY)
            Else
                ' Any other length is drawn whole, starting in the first box.
                lsngTempX = mf_PrX + 158
                ' For example, an 11-digit number starting with 1 is drawn whole from X+158 and
                ' runs across the three boxes.
                lsngTempY = mf_PrY + 997
                lcolGfx.DrawString(lstrTempStr1, moPrFont, moPrBrush, lsngTempX, lsngTempY)
            End If
        End If

        ' This clears only the local reference. The Graphics object belongs to moPrArgs and is not
        ' disposed here.
        lcolGfx = Nothing   'set to nothing to free up resources
        ' Disposes, through the property, the last font assigned in this method.
        lfntCourier10 = Nothing
        ' The pens and the brush were created in this method and are released here. The Graphics
        ' is left to its owner.
        lcolPenCorner.Dispose()
        lbrsBlack.Dispose()
        lcolPenThin.Dispose()
    End Sub
    ''' <summary>
    ''' Draws the back page (Parts D and E and the preparer block) in the same three layers as the
    ''' front. Only the withholding ID and the preparer and payroll service fields carry data. Part
    ''' D and the Part E address are left for hand entry.
    ''' </summary>
    Friend Sub PrintP02()           'called from: re-NY-NYS-45
        'Add shims for moving down and to the right
        mf_PrMasterX += 5
        ' The back page uses its own offsets (5, 8), different from the front page (6, 9).
        mf_PrMasterY += 8
        ' The data origin is moved by the same 5 and 8, so data and artwork stay aligned on the
        ' back.
        mf_PrX += 5
        mf_PrY += 8

        'Setup drawing objects
        Dim lcolPenCorner As Drawing.Pen = New Drawing.Pen(Drawing.Color.Black)
        ' The same set of drawing objects as the front: a dotted leader pen, the working font, a
        ' black brush and a solid pen.
        lcolPenCorner.DashStyle = Drawing.Drawing2D.DashStyle.Dot
        lfntCourier10 = New Drawing.Font("Courier New", 10, Drawing.FontStyle.Regular)
        Dim lbrsBlack As Drawing.Brush = New Drawing.SolidBrush(Drawing.Color.Black)
        Dim lcolPen As Drawing.Pen = New Drawing.Pen(Drawing.Color.Black)


        ' Top Y of the current Part D row, worked out again in each loop pass.
        Dim lsngBoxY As Single
        ' Despite the trailing note, these two hold the barcode code in the artwork pass, and the
        ' withholding ID and preparer texts in the data passes.
        Dim lstrTempStr1 As String           'used for test printing of Text printers
        Dim lstrTempStr2 As String           'used for test printing of Text printers
        Dim lsngTempX As Single
        Dim lsngTempY As Single
        Dim lcolGfx As Drawing.Graphics
        ' Alias for the page Graphics. The barcode below is drawn through moPrArgs.Graphics, which
        ' is the same object.
        lcolGfx = moPrArgs.Graphics

        ' This is the same invalid-object exit as the front page, but it happens after the shift
        ' has already been applied.
        If Not mf_PrTXValid Then
            ' Same handling as the front: report the null print object, then draw the NoPermission
            ' notice at the shifted data origin.
            lsngTempY = PrintResult(PrintResults.prNullPrintObject, "", "None")
            lsngTempX = mf_PrX
            NoPermission(lsngTempX, lsngTempY)
            ' Disposes the Courier font through the property before the early exit.
            lfntCourier10 = Nothing
            lcolPenCorner.Dispose()
            lbrsBlack.Dispose()
            lcolPen.Dispose()
            Exit Sub
        End If

        ' The back-page artwork follows the same rule as the front: it is drawn when displayed or
        ' in any mode that sets mf_PrIsDisplayed.
        If moPrArgs.IsDisplayed = True Or mf_PrIsDisplayed = True Then
            'print the withholding ID label
            lsngTempX = mf_PrMasterX + 3
            lsngTempY = mf_PrMasterY + 16
            ' Filled circle at the top left, beside the withholding ID label.
            lcolGfx.FillEllipse(lbrsBlack, lsngTempX, lsngTempY, 13, 13)
            lfntCourier10 = New Drawing.Font("Arial", 8, Drawing.FontStyle.Bold)
            lsngTempX = mf_PrMasterX + 50
            lsngTempY = mf_PrMasterY + 6
            lcolGfx.DrawString("Withholding", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)
            lsngTempX = mf_PrMasterX + 50
            lsngTempY = mf_PrMasterY + 18
            ' The data pass prints the withholding ID at X+200, Y+10, to the right of this
            ' two-line label.
            lcolGfx.DrawString("identification number", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)

            'print the form code in the barcode
            lstrTempStr1 = "4"
            ' The back page uses the same layout with page digit 2, giving "4062912". Check:
            ' 4+6+9+2 = 21, ×3 = 63, + 0+2+1 = 66, and 10 − 6 = 4, so the code is "40629124".
            lstrTempStr1 = lstrTempStr1 & "06"
            lstrTempStr1 = lstrTempStr1 & Me.ms_FormYear
            lstrTempStr1 = lstrTempStr1 & ms_FormUICode
            lstrTempStr1 = lstrTempStr1 & "2"
            lsngTempX = CInt(lstrTempStr1.Substring(0, 1)) + CInt(lstrTempStr1.Substring(2, 1)) + CInt(lstrTempStr1.Substring(4, 1)) + CInt(lstrTempStr1.Substring(6, 1))
            lsngTempX *= 3
            lsngTempX = lsngTempX + CInt(lstrTempStr1.Substring(1, 1)) + CInt(lstrTempStr1.Substring(3, 1)) + CInt(lstrTempStr1.Substring(5, 1))
            lsngTempX = (10 - (lsngTempX Mod 10))
            ' The Single check value is converted without decimals, for example 4 becomes "4",
            ' giving eight digits in all.
            lstrTempStr1 = lstrTempStr1 & CType(lsngTempX, String)
            ' The back-page barcode sits 5 units further right and 3 units higher than on the
            ' front.
            lsngTempX = mf_PrMasterX + 569
            lsngTempY = mf_PrMasterY - 12
            ' Set the Licensing: 
            Neodynamic.WinControls.BarcodeProfessional.BarcodeProfessional.LicenseOwner = "Jane Example-Developer"
            Neodynamic.WinControls.BarcodeProfessional.BarcodeProfessional.LicenseKey = LP_License

            ' Another new control for this page, disposed right after drawing.
            Dim lobjBarcode As Neodynamic.WinControls.BarcodeProfessional.BarcodeProfessional = New Neodynamic.WinControls.BarcodeProfessional.BarcodeProfessional

            With lobjBarcode
                .Text = ""
                .Code = lstrTempStr1
                .Symbology = Neodynamic.WinControls.BarcodeProfessional.Symbology.PDF417
                .DisplayCode = False
                .Size = New Size(192, 36)
                .BarHeight = 15
                .AddChecksum = False
                .AutoSize = True
            End With
            ' Same scale, size and options as the front-page barcode. Only the code and the
            ' position differ.
            lobjBarcode.DrawOnCanvas(moPrArgs.Graphics, New PointF(lsngTempX, lsngTempY), 2.6)
            lobjBarcode.Dispose()

            'print the form code number
            lfntCourier10 = New Drawing.Font("Arial", 9, Drawing.FontStyle.Bold)
            lsngTempX = mf_PrMasterX + 672
            lsngTempY = mf_PrMasterY + 39
            ' The readable digits are at X+672, Y+39, six units further right than on the front.
            lcolGfx.DrawString(lstrTempStr1, lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)

            'print the oval for the form code
            lsngTempX = mf_PrMasterX + 562
            lsngTempY = mf_PrMasterY + 14
            ' Filled circle left of the barcode, at X+562, Y+14.
            lcolGfx.FillEllipse(lbrsBlack, lsngTempX, lsngTempY, 13, 13)

            'print part D title
            lfntCourier10 = New Drawing.Font("Arial", 10, Drawing.FontStyle.Bold)
            lsngTempX = mf_PrMasterX + 255
            lsngTempY = mf_PrMasterY + 52
            lcolGfx.DrawString("Part D - Form NYS-1 Corrections/additions", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)

            lfntCourier10 = New Drawing.Font("Arial", 9, Drawing.FontStyle.Regular)
            lsngTempX = mf_PrMasterX + 2
            lsngTempY = mf_PrMasterY + 85
            ' The instruction is drawn in runs so that key words switch to bold. Each run has a
            ' fixed X, so resizing one run means moving the runs after it.
            lcolGfx.DrawString("Use Part D", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)
            lfntCourier10 = New Drawing.Font("Arial", 9, Drawing.FontStyle.Bold)
            lsngTempX = mf_PrMasterX + 67
            lsngTempY = mf_PrMasterY + 85
            lcolGfx.DrawString("only", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)
            lfntCourier10 = New Drawing.Font("Arial", 9, Drawing.FontStyle.Regular)
            lsngTempX = mf_PrMasterX + 97
            lsngTempY = mf_PrMasterY + 85
            lcolGfx.DrawString("for corrections/additions for the quarter being reported in Part B of", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)
            lfntCourier10 = New Drawing.Font("Arial", 9, Drawing.FontStyle.Bold)
            lsngTempX = mf_PrMasterX + 470
            lsngTempY = mf_PrMasterY + 85
            lcolGfx.DrawString("this", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)
            lfntCourier10 = New Drawing.Font("Arial", 9, Drawing.FontStyle.Regular)
            lsngTempX = mf_PrMasterX + 495
            lsngTempY = mf_PrMasterY + 85
            lcolGfx.DrawString("return. To correct original withholding information", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)
            lsngTempX = mf_PrMasterX + 2
            lsngTempY = mf_PrMasterY + 100
            lcolGfx.DrawString("reported on Form(s) NYS-1, complete columns a, b, c, and d. To report additional withholding information not previously submitted on", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)
            lsngTempX = mf_PrMasterX + 2
            lsngTempY = mf_PrMasterY + 115
            lcolGfx.DrawString("Form(s) NYS-1, complete", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)
            lfntCourier10 = New Drawing.Font("Arial", 9, Drawing.FontStyle.Bold)
            lsngTempX = mf_PrMasterX + 149
            lsngTempY = mf_PrMasterY + 115
            lcolGfx.DrawString("only", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)
            lfntCourier10 = New Drawing.Font("Arial", 9, Drawing.FontStyle.Regular)
            lsngTempX = mf_PrMasterX + 180
            lsngTempY = mf_PrMasterY + 115
            lcolGfx.DrawString("columns c and d. Lines 12 through 15 on the front of this return", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)
            lfntCourier10 = New Drawing.Font("Arial", 9, Drawing.FontStyle.Bold)
            lsngTempX = mf_PrMasterX + 535
            lsngTempY = mf_PrMasterY + 115
            lcolGfx.DrawString("must", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)
            lfntCourier10 = New Drawing.Font("Arial", 9, Drawing.FontStyle.Regular)
            lsngTempX = mf_PrMasterX + 568
            lsngTempY = mf_PrMasterY + 115
            lcolGfx.DrawString("reflect these corrections/additions.", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)
            ' Column header box, 751 by 50, for the four Part D columns.
            lcolGfx.DrawRectangle(lcolPen, mf_PrMasterX + 3, mf_PrMasterY + 132, 751, 50)

            lfntCourier10 = New Drawing.Font("Arial", 8, Drawing.FontStyle.Bold)
            lsngTempX = mf_PrMasterX + 84
            lsngTempY = mf_PrMasterY + 135
            ' Column letters a to d sit above their captions at X 84, 286, 463 and 635.
            lcolGfx.DrawString("a", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)

            lsngTempX = mf_PrMasterX + 64
            lsngTempY = mf_PrMasterY + 146
            lcolGfx.DrawString("Original", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)

            lsngTempX = mf_PrMasterX + 286
            lsngTempY = mf_PrMasterY + 135
            lcolGfx.DrawString("b", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)

            lsngTempX = mf_PrMasterX + 268
            lsngTempY = mf_PrMasterY + 146
            lcolGfx.DrawString("Original", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)

            lsngTempX = mf_PrMasterX + 463
            lsngTempY = mf_PrMasterY + 135
            lcolGfx.DrawString("c", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)

            lsngTempX = mf_PrMasterX + 445
            lsngTempY = mf_PrMasterY + 146
            lcolGfx.DrawString("Correct", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)

            lsngTempX = mf_PrMasterX + 635
            lsngTempY = mf_PrMasterY + 135
            lcolGfx.DrawString("d", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)

            lsngTempX = mf_PrMasterX + 619
            lsngTempY = mf_PrMasterY + 146
            lcolGfx.DrawString("Correct", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)

            lfntCourier10 = New Drawing.Font("Arial", 8, Drawing.FontStyle.Regular)
            lsngTempX = mf_PrMasterX + 17
            lsngTempY = mf_PrMasterY + 157
            lcolGfx.DrawString("last payroll date reported", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)
            lsngTempX = mf_PrMasterX + 7
            lsngTempY = mf_PrMasterY + 168
            lcolGfx.DrawString("on Form NYS-1, line A  (MMDD)", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)
            lsngTempX = mf_PrMasterX + 255
            lsngTempY = mf_PrMasterY + 157
            lcolGfx.DrawString("total withheld", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)
            lsngTempX = mf_PrMasterX + 210
            lsngTempY = mf_PrMasterY + 168
            lcolGfx.DrawString("reported on Form NYS-1, line 4", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)

            lsngTempX = mf_PrMasterX + 425
            lsngTempY = mf_PrMasterY + 157
            lcolGfx.DrawString("last payroll date", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)
            lsngTempX = mf_PrMasterX + 444
            lsngTempY = mf_PrMasterY + 168
            lcolGfx.DrawString("(MMDD)", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)
            lsngTempX = mf_PrMasterX + 606
            lsngTempY = mf_PrMasterY + 157
            lcolGfx.DrawString("total withheld", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)

            ' Dividers at X+170, 405 and 520 separate the four column headings.
            lcolGfx.DrawLine(lcolPen, mf_PrMasterX + 170, mf_PrMasterY + 132, mf_PrMasterX + 170, mf_PrMasterY + 182)
            lcolGfx.DrawLine(lcolPen, mf_PrMasterX + 405, mf_PrMasterY + 132, mf_PrMasterX + 405, mf_PrMasterY + 182)
            lcolGfx.DrawLine(lcolPen, mf_PrMasterX + 520, mf_PrMasterY + 132, mf_PrMasterX + 520, mf_PrMasterY + 182)

            ' Part D has six correction rows spaced 33.3 apart. Each row has a date box, an
            ' original-amount box with cents, a corrected date box, and a corrected-amount box
            ' with cents.
            For lintTempInt As Integer = 0 To 5
                ' The product is a Double and is converted to Single. Row tops are therefore 191,
                ' 224.3, 257.6 and so on, reaching 357.5 for the sixth row.
                lsngBoxY = CSng(mf_PrMasterY + 191 + (lintTempInt * 33.3))
                Me.WriteOneBox(mf_PrMasterX + 3, lsngBoxY + 5, 14)

                ' Box for the original payroll date, 65 wide.
                lcolGfx.DrawRectangle(lcolPen, mf_PrMasterX + 53, lsngBoxY, 65, 23)

                ' The original amount uses a 150-wide dollars box, a 2-by-2 dot and a 35-wide
                ' cents box.
                lcolGfx.DrawRectangle(lcolPen, mf_PrMasterX + 188, lsngBoxY, 150, 23)
                lcolGfx.FillEllipse(lbrsBlack, mf_PrMasterX + 341, lsngBoxY + 19, 2, 2)
                lcolGfx.DrawRectangle(lcolPen, mf_PrMasterX + 347, lsngBoxY, 35, 23)

                ' Box for the corrected payroll date, 68 wide at X+436.
                lcolGfx.DrawRectangle(lcolPen, mf_PrMasterX + 436, lsngBoxY, 68, 23)

                ' The corrected amount has the same shape as the original amount, starting at
                ' X+540.
                lcolGfx.DrawRectangle(lcolPen, mf_PrMasterX + 540, lsngBoxY, 150, 23)
                lcolGfx.FillEllipse(lbrsBlack, mf_PrMasterX + 693, lsngBoxY + 19, 2, 2)
                lcolGfx.DrawRectangle(lcolPen, mf_PrMasterX + 698, lsngBoxY, 35, 23)
            Next

            'print part E
            lfntCourier10 = New Drawing.Font("Arial", 10, Drawing.FontStyle.Bold)
            lsngTempX = mf_PrMasterX + 262
            lsngTempY = mf_PrMasterY + 396
            ' Part E title at Y+396, below the last Part D row.
            lcolGfx.DrawString("Part E - Change of business information", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)

            lfntCourier10 = New Drawing.Font("Arial", 8, Drawing.FontStyle.Bold)
            lsngTempX = mf_PrMasterX + 2
            lsngTempY = mf_PrMasterY + 435
            lcolGfx.DrawString("22.", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)
            lfntCourier10 = New Drawing.Font("Arial", 8, Drawing.FontStyle.Regular)
            lsngTempX = mf_PrMasterX + 28
            lsngTempY = mf_PrMasterY + 435
            lcolGfx.DrawString("Enter below the address at which you want to receive this form if different from the preprinted address.", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)
            For lintTempInt As Integer = 0 To 4
                ' Five rules 33.3 apart from Y+448 form the address lines, the last at 581.2. The
                ' vertical borders drawn next run down to Y+581.
                lcolGfx.DrawLine(lcolPen, mf_PrMasterX + 397, mf_PrMasterY + 448 + (lintTempInt * 33.3), mf_PrMasterX + 782, mf_PrMasterY + 448 + (lintTempInt * 33.3))
            Next

            lcolGfx.DrawLine(lcolPen, mf_PrMasterX + 397, mf_PrMasterY + 448, mf_PrMasterX + 397, mf_PrMasterY + 581)
            lcolGfx.DrawLine(lcolPen, mf_PrMasterX + 782, mf_PrMasterY + 448, mf_PrMasterX + 782, mf_PrMasterY + 581)

            ' On the last address line, dividers at X+572 and X+612 and a short rule at Y+560
            ' separate the city, state and ZIP cells.
            lcolGfx.DrawLine(lcolPen, mf_PrMasterX + 572, mf_PrMasterY + 548, mf_PrMasterX + 572, mf_PrMasterY + 581)
            lcolGfx.DrawLine(lcolPen, mf_PrMasterX + 612, mf_PrMasterY + 548, mf_PrMasterX + 612, mf_PrMasterY + 581)
            lcolGfx.DrawLine(lcolPen, mf_PrMasterX + 572, mf_PrMasterY + 560, mf_PrMasterX + 782, mf_PrMasterY + 560)

            lfntCourier10 = New Drawing.Font("Arial", 7, Drawing.FontStyle.Regular)
            lsngTempX = mf_PrMasterX + 400
            lsngTempY = mf_PrMasterY + 449
            lcolGfx.DrawString("Taxpayer's trade name", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)

            lsngTempX = mf_PrMasterX + 400
            lsngTempY = mf_PrMasterY + 482
            lcolGfx.DrawString("c/o:", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)
            ' Small 13-by-8 boxes after the c/o and attn captions.
            lcolGfx.DrawRectangle(lcolPen, mf_PrMasterX + 420, mf_PrMasterY + 486, 13, 8)
            lsngTempX = mf_PrMasterX + 455
            lsngTempY = mf_PrMasterY + 482
            lcolGfx.DrawString("attn:", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)
            lcolGfx.DrawRectangle(lcolPen, mf_PrMasterX + 478, mf_PrMasterY + 486, 13, 8)
            lfntCourier10 = New Drawing.Font("Arial", 7, Drawing.FontStyle.Italic)
            lsngTempX = mf_PrMasterX + 497
            lsngTempY = mf_PrMasterY + 482
            lcolGfx.DrawString("(if applicable, mark", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)
            lfntCourier10 = New Drawing.Font("Arial", 7, Drawing.FontStyle.Bold Or Drawing.FontStyle.Italic)
            lsngTempX = mf_PrMasterX + 581
            lsngTempY = mf_PrMasterY + 482
            lcolGfx.DrawString("either", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)
            lfntCourier10 = New Drawing.Font("Arial", 7, Drawing.FontStyle.Italic)
            lsngTempX = mf_PrMasterX + 610
            lsngTempY = mf_PrMasterY + 482
            lcolGfx.DrawString("box", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)
            lfntCourier10 = New Drawing.Font("Arial", 7, Drawing.FontStyle.Bold Or Drawing.FontStyle.Italic)
            lsngTempX = mf_PrMasterX + 629
            lsngTempY = mf_PrMasterY + 482
            lcolGfx.DrawString("and", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)
            lfntCourier10 = New Drawing.Font("Arial", 7, Drawing.FontStyle.Italic)
            lsngTempX = mf_PrMasterX + 653
            lsngTempY = mf_PrMasterY + 482
            lcolGfx.DrawString("enter name)", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)

            lfntCourier10 = New Drawing.Font("Arial", 7, Drawing.FontStyle.Regular)
            lsngTempX = mf_PrMasterX + 400
            lsngTempY = mf_PrMasterY + 516
            lcolGfx.DrawString("Number and street or PO box", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)

            lsngTempX = mf_PrMasterX + 400
            lsngTempY = mf_PrMasterY + 549
            lcolGfx.DrawString("City", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)
            lsngTempX = mf_PrMasterX + 580
            lsngTempY = mf_PrMasterY + 549
            lcolGfx.DrawString("State", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)
            lsngTempX = mf_PrMasterX + 670
            lsngTempY = mf_PrMasterY + 549
            lcolGfx.DrawString("ZIP code", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)

            lfntCourier10 = New Drawing.Font("Arial", 6.8, Drawing.FontStyle.Regular)
            lsngTempX = mf_PrMasterX + 395
            lsngTempY = mf_PrMasterY + 591
            lcolGfx.DrawString("If the above address is for your paid preparer, mark this box and the c/o", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)
            lsngTempX = mf_PrMasterX + 395
            lsngTempY = mf_PrMasterY + 605
            lcolGfx.DrawString("box, and enter preparer's name on the second line above", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)
            ' Dotted leader towards the 18-by-17 box drawn at X+715, Y+596.
            lcolGfx.DrawLine(lcolPenCorner, lsngTempX + 248, lsngTempY + 7, lsngTempX + 310, lsngTempY + 7)

            lcolGfx.DrawRectangle(lcolPen, mf_PrMasterX + 715, mf_PrMasterY + 596, 18, 17)

            lfntCourier10 = New Drawing.Font("Arial", 8, Drawing.FontStyle.Bold)
            lsngTempX = mf_PrMasterX + 2
            lsngTempY = mf_PrMasterY + 624
            lcolGfx.DrawString("23.", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)
            lfntCourier10 = New Drawing.Font("Arial", 8, Drawing.FontStyle.Regular)
            lsngTempX = mf_PrMasterX + 28
            lsngTempY = mf_PrMasterY + 624
            lcolGfx.DrawString("If you", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)
            lfntCourier10 = New Drawing.Font("Arial", 8, Drawing.FontStyle.Bold)
            lsngTempX = mf_PrMasterX + 58
            lsngTempY = mf_PrMasterY + 624
            lcolGfx.DrawString("permanently ceased paying wages,", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)
            lfntCourier10 = New Drawing.Font("Arial", 8, Drawing.FontStyle.Regular)
            lsngTempX = mf_PrMasterX + 251
            lsngTempY = mf_PrMasterY + 624
            lcolGfx.DrawString("enter the date (MMDDYY) of the final payroll", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)
            lfntCourier10 = New Drawing.Font("Arial", 8, Drawing.FontStyle.Italic)
            lsngTempX = mf_PrMasterX + 38
            lsngTempY = mf_PrMasterY + 639
            lcolGfx.DrawString("(see", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)
            lfntCourier10 = New Drawing.Font("Arial", 8, Drawing.FontStyle.Regular)
            lsngTempX = mf_PrMasterX + 62
            lsngTempY = mf_PrMasterY + 639
            lcolGfx.DrawString("Note", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)
            lfntCourier10 = New Drawing.Font("Arial", 8, Drawing.FontStyle.Italic)
            lsngTempX = mf_PrMasterX + 88
            lsngTempY = mf_PrMasterY + 639
            lcolGfx.DrawString("below)", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)
            ' A dotted leader, then a solid 50-wide entry line for the final payroll date.
            lcolGfx.DrawLine(lcolPenCorner, lsngTempX + 40, lsngTempY + 8, lsngTempX + 440, lsngTempY + 8)
            lcolGfx.DrawLine(lcolPen, lsngTempX + 475, lsngTempY + 8, lsngTempX + 525, lsngTempY + 8)

            lfntCourier10 = New Drawing.Font("Arial", 8, Drawing.FontStyle.Bold)
            lsngTempX = mf_PrMasterX + 2
            lsngTempY = mf_PrMasterY + 671
            lcolGfx.DrawString("24.", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)
            lfntCourier10 = New Drawing.Font("Arial", 8, Drawing.FontStyle.Regular)
            lsngTempX = mf_PrMasterX + 28
            lsngTempY = mf_PrMasterY + 671
            lcolGfx.DrawString("Did you sell or transfer all or part of your business?", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)
            ' Short solid lines before Yes and before No are the places to mark an answer. The
            ' same pattern repeats below for Whole and Part.
            lcolGfx.DrawLine(lcolPen, mf_PrMasterX + 321, mf_PrMasterY + 680, mf_PrMasterX + 339, mf_PrMasterY + 680)

            lsngTempX = mf_PrMasterX + 359
            lsngTempY = mf_PrMasterY + 669
            lcolGfx.DrawString("Yes", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)
            lcolGfx.DrawLine(lcolPen, mf_PrMasterX + 406, mf_PrMasterY + 680, mf_PrMasterX + 424, mf_PrMasterY + 680)

            lsngTempX = mf_PrMasterX + 443
            lsngTempY = mf_PrMasterY + 669
            lcolGfx.DrawString("No", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)

            lfntCourier10 = New Drawing.Font("Arial", 8, Drawing.FontStyle.Regular)
            lsngTempX = mf_PrMasterX + 28
            lsngTempY = mf_PrMasterY + 704
            lcolGfx.DrawString("If", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)
            lfntCourier10 = New Drawing.Font("Arial", 8, Drawing.FontStyle.Italic)
            lsngTempX = mf_PrMasterX + 37
            lsngTempY = mf_PrMasterY + 704
            lcolGfx.DrawString("Yes,", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)
            lfntCourier10 = New Drawing.Font("Arial", 8, Drawing.FontStyle.Regular)
            lsngTempX = mf_PrMasterX + 62
            lsngTempY = mf_PrMasterY + 704
            lcolGfx.DrawString("indicate if sale or transfer was in", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)
            lcolGfx.DrawLine(lcolPen, mf_PrMasterX + 271, mf_PrMasterY + 715, mf_PrMasterX + 291, mf_PrMasterY + 715)

            lsngTempX = mf_PrMasterX + 299
            lsngTempY = mf_PrMasterY + 704
            lcolGfx.DrawString("Whole", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)
            lsngTempX = mf_PrMasterX + 350
            lsngTempY = mf_PrMasterY + 704
            lcolGfx.DrawString("or", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)
            lcolGfx.DrawLine(lcolPen, mf_PrMasterX + 380, mf_PrMasterY + 715, mf_PrMasterX + 400, mf_PrMasterY + 715)

            lsngTempX = mf_PrMasterX + 407
            lsngTempY = mf_PrMasterY + 704
            lcolGfx.DrawString("Part", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)

            'print the note
            lfntCourier10 = New Drawing.Font("Arial", 8, Drawing.FontStyle.Bold)
            lsngTempX = mf_PrMasterX + 2
            lsngTempY = mf_PrMasterY + 730
            lcolGfx.DrawString("Note:", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)
            lfntCourier10 = New Drawing.Font("Arial", 8, Drawing.FontStyle.Regular)
            lsngTempX = mf_PrMasterX + 35
            lsngTempY = mf_PrMasterY + 730
            lcolGfx.DrawString("Complete Form DTF-95,", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)
            lfntCourier10 = New Drawing.Font("Arial", 8, Drawing.FontStyle.Italic)
            lsngTempX = mf_PrMasterX + 165
            lsngTempY = mf_PrMasterY + 730
            lcolGfx.DrawString("Business Tax Account Update,", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)
            lfntCourier10 = New Drawing.Font("Arial", 8, Drawing.FontStyle.Regular)
            lsngTempX = mf_PrMasterX + 328
            lsngTempY = mf_PrMasterY + 730
            lcolGfx.DrawString("to report changes in federal identification number/withholding ID number, ownership,", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)
            lsngTempX = mf_PrMasterX + 2
            lsngTempY = mf_PrMasterY + 745
            lcolGfx.DrawString("business name, business activity, telephone number, owner/officer/partner/responsible person information, or changes that affect any other tax", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)
            lsngTempX = mf_PrMasterX + 2
            lsngTempY = mf_PrMasterY + 760
            lcolGfx.DrawString("administered by the NYS Tax Department. For questions regarding additional changes to your unemployment insurance account, call the Department", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)
            lsngTempX = mf_PrMasterX + 2
            lsngTempY = mf_PrMasterY + 775
            lcolGfx.DrawString("of Labor, at (518) 485-8589 or 1 888 899-8810.", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)

            lsngTempX = mf_PrMasterX + 0
            lsngTempY = mf_PrMasterY + 793
            ' Introduces the preparer and payroll service boxes that follow.
            lcolGfx.DrawString("If you are using a paid preparer or a payroll service, the section below must be completed.", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)

            'print out the preparer and payroll services information
            lcolGfx.DrawRectangle(lcolPen, mf_PrMasterX + 5, mf_PrMasterY + 808, 782, 66)
            ' The preparer box is 782 by 66. This divider at X+95 sets off the side label, and the
            ' rule below, near Y+841, splits the box into two rows.
            lcolGfx.DrawLine(lcolPen, mf_PrMasterX + 95, mf_PrMasterY + 808, mf_PrMasterX + 95, mf_PrMasterY + 873)

            lcolGfx.DrawLine(lcolPen, mf_PrMasterX + 95, mf_PrMasterY + 841, mf_PrMasterX + 787, mf_PrMasterY + 840)

            ' Top-row dividers at X 322, 472, 547 and 638 make the cells for signature, telephone,
            ' date, self-employed mark and SSN or PTIN.
            lcolGfx.DrawLine(lcolPen, mf_PrMasterX + 322, mf_PrMasterY + 808, mf_PrMasterX + 322, mf_PrMasterY + 840)
            lcolGfx.DrawLine(lcolPen, mf_PrMasterX + 472, mf_PrMasterY + 808, mf_PrMasterX + 472, mf_PrMasterY + 840)
            lcolGfx.DrawLine(lcolPen, mf_PrMasterX + 547, mf_PrMasterY + 808, mf_PrMasterX + 547, mf_PrMasterY + 840)
            lcolGfx.DrawLine(lcolPen, mf_PrMasterX + 638, mf_PrMasterY + 808, mf_PrMasterX + 638, mf_PrMasterY + 840)
            ' Bottom-row dividers at X 338 and 572 make the cells for firm name, address and EIN.
            lcolGfx.DrawLine(lcolPen, mf_PrMasterX + 338, mf_PrMasterY + 841, mf_PrMasterX + 338, mf_PrMasterY + 873)
            lcolGfx.DrawLine(lcolPen, mf_PrMasterX + 572, mf_PrMasterY + 841, mf_PrMasterX + 572, mf_PrMasterY + 873)

            lfntCourier10 = New Drawing.Font("Arial", 10, Drawing.FontStyle.Bold)
            lsngTempX = mf_PrMasterX + 5
            lsngTempY = mf_PrMasterY + 813
            ' The side label is drawn as three lines of bold text.
            lcolGfx.DrawString("Paid", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)
            lsngTempX = mf_PrMasterX + 5
            lsngTempY = mf_PrMasterY + 828
            lcolGfx.DrawString("preparer's", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)
            lsngTempX = mf_PrMasterX + 5
            lsngTempY = mf_PrMasterY + 843
            lcolGfx.DrawString("use", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)

            lfntCourier10 = New Drawing.Font("Arial", 7, Drawing.FontStyle.Regular)
            lsngTempX = mf_PrMasterX + 97
            lsngTempY = mf_PrMasterY + 809
            lcolGfx.DrawString("Preparer's signature", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)

            lsngTempX = mf_PrMasterX + 323
            lsngTempY = mf_PrMasterY + 809
            lcolGfx.DrawString("Telephone number", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)

            lsngTempX = mf_PrMasterX + 478
            lsngTempY = mf_PrMasterY + 809
            lcolGfx.DrawString("Date", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)

            lsngTempX = mf_PrMasterX + 550
            lsngTempY = mf_PrMasterY + 809
            lcolGfx.DrawString("Mark an", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)
            lfntCourier10 = New Drawing.Font("Arial", 7, Drawing.FontStyle.Bold Or Drawing.FontStyle.Italic)
            lsngTempX = mf_PrMasterX + 587
            lsngTempY = mf_PrMasterY + 809
            lcolGfx.DrawString("X", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)
            lfntCourier10 = New Drawing.Font("Arial", 7, Drawing.FontStyle.Regular)
            lsngTempX = mf_PrMasterX + 597
            lsngTempY = mf_PrMasterY + 809
            lcolGfx.DrawString("if", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)
            lsngTempX = mf_PrMasterX + 550
            lsngTempY = mf_PrMasterY + 818
            lcolGfx.DrawString("self-employed", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)

            lsngTempX = mf_PrMasterX + 640
            lsngTempY = mf_PrMasterY + 809
            lcolGfx.DrawString("Preparer's SSN or PTIN", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)

            lsngTempX = mf_PrMasterX + 97
            lsngTempY = mf_PrMasterY + 842
            lcolGfx.DrawString("Preparer's firm name", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)
            lfntCourier10 = New Drawing.Font("Arial", 7, Drawing.FontStyle.Italic)
            lsngTempX = mf_PrMasterX + 192
            lsngTempY = mf_PrMasterY + 842
            lcolGfx.DrawString("(or yours, if self-employed)", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)

            lfntCourier10 = New Drawing.Font("Arial", 7, Drawing.FontStyle.Regular)
            lsngTempX = mf_PrMasterX + 345
            lsngTempY = mf_PrMasterY + 842
            lcolGfx.DrawString("Address", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)

            lsngTempX = mf_PrMasterX + 575
            lsngTempY = mf_PrMasterY + 842
            lcolGfx.DrawString("Preparer's EIN", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)

            ' The payroll service box sits under the preparer box, open at the top. Its left,
            ' bottom and right sides run from X+5 to X+530.
            lcolGfx.DrawLine(lcolPen, mf_PrMasterX + 5, mf_PrMasterY + 874, mf_PrMasterX + 5, mf_PrMasterY + 907)
            lcolGfx.DrawLine(lcolPen, mf_PrMasterX + 5, mf_PrMasterY + 907, mf_PrMasterX + 530, mf_PrMasterY + 907)
            lcolGfx.DrawLine(lcolPen, mf_PrMasterX + 530, mf_PrMasterY + 874, mf_PrMasterX + 530, mf_PrMasterY + 907)

            lfntCourier10 = New Drawing.Font("Arial", 7, Drawing.FontStyle.Bold)
            lsngTempX = mf_PrMasterX + 5
            lsngTempY = mf_PrMasterY + 877
            lcolGfx.DrawString("Payroll service name", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)

            lfntCourier10 = New Drawing.Font("Arial", 7, Drawing.FontStyle.Regular)
            lsngTempX = mf_PrMasterX + 535
            lsngTempY = mf_PrMasterY + 877
            lcolGfx.DrawString("Payroll service's EIN", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)

            lfntCourier10 = New Drawing.Font("Arial", 8, Drawing.FontStyle.Regular)
            lsngTempX = mf_PrMasterX + 2
            lsngTempY = mf_PrMasterY + 917
            lcolGfx.DrawString("Checklist for mailing:", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)

            lfntCourier10 = New Drawing.Font("Arial", 7.5, Drawing.FontStyle.Bold)
            ' Each checklist item has a 6-by-6 filled bullet at X+20 and its text at X+30. Items
            ' are 12 to 13 units apart.
            lcolGfx.FillEllipse(lbrsBlack, mf_PrMasterX + 20, mf_PrMasterY + 933, 6, 6)
            lsngTempX = mf_PrMasterX + 30
            lsngTempY = mf_PrMasterY + 931
            lcolGfx.DrawString("File original return and keep a copy for your records", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)

            lcolGfx.FillEllipse(lbrsBlack, mf_PrMasterX + 20, mf_PrMasterY + 946, 6, 6)
            lsngTempX = mf_PrMasterX + 30
            lsngTempY = mf_PrMasterY + 944
            lcolGfx.DrawString("Complete lines 9 and 19 to ensure proper credit of payment", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)

            lcolGfx.FillEllipse(lbrsBlack, mf_PrMasterX + 20, mf_PrMasterY + 958, 6, 6)
            lsngTempX = mf_PrMasterX + 30
            lsngTempY = mf_PrMasterY + 956
            lcolGfx.DrawString("Enter your withholding ID number on your remittance", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)

            lcolGfx.FillEllipse(lbrsBlack, mf_PrMasterX + 20, mf_PrMasterY + 970, 6, 6)
            lsngTempX = mf_PrMasterX + 30
            lsngTempY = mf_PrMasterY + 968
            lcolGfx.DrawString("Make remittance payable to", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)
            lfntCourier10 = New Drawing.Font("Arial", 7.5, Drawing.FontStyle.Bold Or Drawing.FontStyle.Italic)
            lsngTempX = mf_PrMasterX + 171
            lsngTempY = mf_PrMasterY + 968
            lcolGfx.DrawString("NYS Employment Taxes", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)

            lfntCourier10 = New Drawing.Font("Arial", 7.5, Drawing.FontStyle.Bold)
            lcolGfx.FillEllipse(lbrsBlack, mf_PrMasterX + 20, mf_PrMasterY + 983, 6, 6)
            lsngTempX = mf_PrMasterX + 30
            lsngTempY = mf_PrMasterY + 981
            lcolGfx.DrawString("Enter your telephone number in boxes below your signature", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)

            lsngTempX = mf_PrMasterX + 100
            lsngTempY = mf_PrMasterY + 993
            lcolGfx.DrawString("Need help or forms? Call 1 877 698-2910", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)

            lfntCourier10 = New Drawing.Font("Arial", 8, Drawing.FontStyle.Regular)
            lsngTempX = mf_PrMasterX + 408
            lsngTempY = mf_PrMasterY + 920
            lcolGfx.DrawString("Mail to:", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)
            lfntCourier10 = New Drawing.Font("Arial", 8, Drawing.FontStyle.Bold)
            lsngTempX = mf_PrMasterX + 408
            lsngTempY = mf_PrMasterY + 934
            lcolGfx.DrawString("NYS EMPLOYMENT TAXES", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)
            lsngTempX = mf_PrMasterX + 408
            lsngTempY = mf_PrMasterY + 948
            lcolGfx.DrawString("PO BOX 4119", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)
            lsngTempX = mf_PrMasterX + 408
            lsngTempY = mf_PrMasterY + 962
            lcolGfx.DrawString("BINGHAMTON NY 13902-4119", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)

            lsngTempX = mf_PrMasterX + 645
            lsngTempY = mf_PrMasterY + 952
            ' Filled circle at X+645, Y+952, in the lower right.
            lcolGfx.FillEllipse(lbrsBlack, lsngTempX, lsngTempY, 13, 13)

            'print the title and version block (back)
            lfntCourier10 = New Drawing.Font("Arial", 9, Drawing.FontStyle.Bold)
            lsngTempX = mf_PrMasterX + 2
            lsngTempY = mf_PrMasterY + 1024
            ' The back page footer prints the form name followed by the revision and "(back)".
            lcolGfx.DrawString(ms_Form, lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)
            lfntCourier10 = New Drawing.Font("Arial", 9, Drawing.FontStyle.Regular)
            lsngTempX = mf_PrMasterX + 72
            lsngTempY = mf_PrMasterY + 1024
            ' The revision, followed by a fixed suffix, is drawn 72 units right of the form name.
            lcolGfx.DrawString(ms_Revision & " (back)", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)
        End If

        ' And binds before Or, so this reads (IsDisplayed And Not test) Or mf_PrIsPrinted. In test
        ' mode the header data is drawn only if mf_PrIsPrinted is set, and the constructor always
        ' clears it in test mode. So test prints never carry employer data.
        If moPrArgs.IsDisplayed = True And mf_PrIsTest = False Or mf_PrIsPrinted = True Then
            'print the withholding ID
            lsngTempX = mf_PrX + 200
            ' X+200, Y+10 places the ID to the right of the two-line label drawn at X+50.
            lsngTempY = mf_PrY + 10
            ' The withholding ID here is laid out exactly as on the front page, but starts at
            ' X+200, Y+10.
            lstrTempStr1 = moPrArgs.RpXML.SelectSingleNode("//Company/StateAccountWH").InnerText
            ' Same formatter as the front. It returns 10 or 12 characters with a check digit, or
            ' the stripped input unchanged.
            lstrTempStr1 = Format_MN_Withholding_ID(lstrTempStr1)

            If moPrArgs.OutputType = PrBase.PrintTypes.ptInkTwoPage Then
                If lstrTempStr1.Length = 10 Then
                    lstrTempStr1 = lstrTempStr1.Insert(9, "    ")
                ElseIf lstrTempStr1.Length = 12 Then
                    lstrTempStr1 = lstrTempStr1.Insert(11, "  ")
                End If
                lcolGfx.DrawString(lstrTempStr1, moPrFont, moPrBrush, lsngTempX, lsngTempY)
            Else
                If lstrTempStr1.Length = 10 Then
                    lcolGfx.DrawString(lstrTempStr1.Substring(0, 9), moPrFont, moPrBrush, lsngTempX, lsngTempY)
                    ' The check digit goes at +190, the same offset as on the front.
                    lcolGfx.DrawString(lstrTempStr1.Substring(9, 1), moPrFont, moPrBrush, lsngTempX + 190, lsngTempY)
                ElseIf lstrTempStr1.Length = 12 Then
                    lcolGfx.DrawString(lstrTempStr1.Substring(0, 9), moPrFont, moPrBrush, lsngTempX, lsngTempY)
                    ' Characters 10 and 11 go at +125, matching the front-page layout.
                    lcolGfx.DrawString(lstrTempStr1.Substring(9, 2), moPrFont, moPrBrush, lsngTempX + 125, lsngTempY)
                    lcolGfx.DrawString(lstrTempStr1.Substring(11, 1), moPrFont, moPrBrush, lsngTempX + 190, lsngTempY)
                Else
                    lcolGfx.DrawString(lstrTempStr1, moPrFont, moPrBrush, lsngTempX, lsngTempY)
                End If
            End If
        End If


        ' The preparer and payroll service fields follow the same rule as the front-page amounts:
        ' (IsDisplayed And Not test) Or mf_PrIsAdditionalPrinted.
        If moPrArgs.IsDisplayed = True And mf_PrIsTest = False Or mf_PrIsAdditionalPrinted = True Then
            'print the preparer phone number
            lfntCourier10 = New Drawing.Font("Courier New", 10, Drawing.FontStyle.Regular)
            ' Brackets are removed and hyphens become spaces, so "(555) 123-4567" prints as "555
            ' 123 4567". The signatory number on the front page has its hyphens removed instead.
            lstrTempStr1 = moPrArgs.RpXML.SelectSingleNode("//Preparer/Telephone").InnerText
            lstrTempStr1 = lstrTempStr1.Replace("(", "")
            lstrTempStr1 = lstrTempStr1.Replace(")", "")
            lstrTempStr1 = lstrTempStr1.Replace("-", " ")
            lsngTempX = mf_PrX + 324
            lsngTempY = mf_PrY + 820
            ' Drawn with moPrFont. The Courier font assigned just before is used further down, for
            ' the firm and address lines.
            lcolGfx.DrawString(lstrTempStr1, moPrFont, moPrBrush, lsngTempX, lsngTempY)

            'print the "is self employed" indicator
            lstrTempStr1 = moPrArgs.RpXML.SelectSingleNode("//Preparer/SelfEmployed").InnerText
            ' Here the self-employed flag is "1", not "True". Any other value draws an empty
            ' string, which leaves the box blank.
            If lstrTempStr1 = "1" Then
                ' The mark is drawn at X+615, Y+814, in the self-employed cell between the
                ' dividers at X+547 and X+638.
                lstrTempStr1 = "X"
            Else
                lstrTempStr1 = ""
            End If
            lsngTempX = mf_PrX + 615
            lsngTempY = mf_PrY + 814
            lcolGfx.DrawString(lstrTempStr1, moPrFont, moPrBrush, lsngTempX, lsngTempY)

            'print the SSAN/PTIN
            lstrTempStr1 = moPrArgs.RpXML.SelectSingleNode("//Preparer/SSAN").InnerText
            ' The preparer SSAN or PTIN is drawn exactly as stored, without the hyphen removal
            ' applied to employee SSNs.
            lsngTempX = mf_PrX + 660
            lsngTempY = mf_PrY + 820
            lcolGfx.DrawString(lstrTempStr1, moPrFont, moPrBrush, lsngTempX, lsngTempY)

            'print the preparer firm
            lstrTempStr1 = moPrArgs.RpXML.SelectSingleNode("//Preparer/Firm").InnerText.ToUpper
            ' The firm name is cut to 28 characters. The firm and address lines use the local
            ' Courier font, not moPrFont.
            If lstrTempStr1.Length > 28 Then lstrTempStr1 = lstrTempStr1.Substring(0, 28)
            ' The firm name goes in the bottom-left cell, from X+97.
            lsngTempX = mf_PrX + 97
            lsngTempY = mf_PrY + 853
            lcolGfx.DrawString(lstrTempStr1, lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)

            'print the preparer address
            lstrTempStr1 = moPrArgs.RpXML.SelectSingleNode("//Preparer/Street1").InnerText.ToUpper
            ' Street1 and Street2 are joined with a space, then cut to 21 characters. An empty
            ' Street2 leaves a trailing space, which the cut may keep.
            lstrTempStr1 = lstrTempStr1 & " " & moPrArgs.RpXML.SelectSingleNode("//Preparer/Street2").InnerText.ToUpper
            If lstrTempStr1.Length > 21 Then lstrTempStr1 = lstrTempStr1.Substring(0, 21)
            ' The street line is drawn at Y+840, above the city line at Y+853. Both lines sit in
            ' the address cell between X+338 and X+572.
            lsngTempX = mf_PrX + 385
            lsngTempY = mf_PrY + 840
            lcolGfx.DrawString(lstrTempStr1, lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)

            lstrTempStr1 = moPrArgs.RpXML.SelectSingleNode("//Preparer/City").InnerText.ToUpper
            ' The city is cut to 18 characters before the state is added. The ZIP is cut to its
            ' first 5 characters, so "12345-6789" prints "12345".
            If lstrTempStr1.Length > 18 Then lstrTempStr1 = lstrTempStr1.Substring(0, 18)
            ' For example, city "ABCDEF", state "xy" and ZIP "12345-6789" print as "ABCDEF XY
            ' 12345".
            lstrTempStr1 = lstrTempStr1 & " " & moPrArgs.RpXML.SelectSingleNode("//Preparer/State").InnerText.ToUpper
            lstrTempStr2 = moPrArgs.RpXML.SelectSingleNode("//Preparer/PostalCode").InnerText.ToUpper
            If lstrTempStr2.Length > 5 Then lstrTempStr2 = lstrTempStr2.Substring(0, 5)
            lstrTempStr1 = lstrTempStr1 & " " & lstrTempStr2
            lsngTempX = mf_PrX + 343
            lsngTempY = mf_PrY + 853
            lcolGfx.DrawString(lstrTempStr1, lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)

            'print the preparer FEIN
            lstrTempStr1 = moPrArgs.RpXML.SelectSingleNode("//Preparer/FEIN").InnerText
            ' Hyphens are removed, so "12-3456789" prints "123456789".
            lstrTempStr1 = lstrTempStr1.Replace("-", "")
            ' The FEIN goes at X+660 in the EIN cell, under the SSN or PTIN drawn at the same X.
            lsngTempX = mf_PrX + 660
            lsngTempY = mf_PrY + 853
            lcolGfx.DrawString(lstrTempStr1, moPrFont, moPrBrush, lsngTempX, lsngTempY)

            'print the payroll service information
            lstrTempStr1 = moPrArgs.RpXML.SelectSingleNode("//Service/Name").InnerText.ToUpper
            ' The payroll service name is upper-cased but not truncated.
            lsngTempX = mf_PrX + 10
            lsngTempY = mf_PrY + 886
            ' The service name goes at X+10, Y+886, inside the open-topped box.
            lcolGfx.DrawString(lstrTempStr1, moPrFont, moPrBrush, lsngTempX, lsngTempY)
            lstrTempStr1 = moPrArgs.RpXML.SelectSingleNode("//Service/FEIN").InnerText
            lstrTempStr1 = lstrTempStr1.Replace("-", "")
            lsngTempX = mf_PrX + 590
            lsngTempY = mf_PrY + 894
            ' The service EIN lies right of that box, at X+590, under its caption at X+535.
            lcolGfx.DrawString(lstrTempStr1, moPrFont, moPrBrush, lsngTempX, lsngTempY)
        End If

        ' This clears only the local reference. The Graphics object belongs to moPrArgs and is not
        ' disposed.
        lcolGfx = Nothing   'set to nothing to free up resources
        ' Disposes, through the property, the last font assigned in this method.
        lfntCourier10 = Nothing
        lcolPenCorner.Dispose()
        lbrsBlack.Dispose()
        lcolPen.Dispose()
    End Sub
    ''' <summary>
    ''' Draws one attachment page from its own Page node: up to 16 employee rows, the page totals,
    ''' and the grand totals on the first attachment page only. The same three-layer rule applies.
    ''' </summary>
    Friend Sub printP02Followon(ByVal anodPage As XmlNode)  'called from: re-NY-NYS-45
        'Add shims for moving down and to the right
        mf_PrMasterX += 20
        ' The attachment page is shifted 20 to the right and only 1 down.
        mf_PrMasterY += 1
        ' The data origin is moved by the same 20 and 1.
        mf_PrX += 20
        mf_PrY += 1

        'Setup drawing objects
        Dim lcolPenCorner As Drawing.Pen = New Drawing.Pen(Drawing.Color.Black)
        lcolPenCorner.DashStyle = Drawing.Drawing2D.DashStyle.Dot
        lfntCourier10 = New Drawing.Font("Courier New", 10, Drawing.FontStyle.Regular)
        Dim lbrsBlack As Drawing.Brush = New Drawing.SolidBrush(Drawing.Color.Black)
        ' Solid 1-unit pen for the table rules and the contact box.
        Dim lcolPen As Drawing.Pen = New Drawing.Pen(Drawing.Color.Black)
        ' The postmark and received-date boxes use this 2-wide pen. The rest of the page uses the
        ' 1-wide pen.
        Dim lcolPenBlackDot As Drawing.Pen = New Drawing.Pen(Drawing.Color.Black, 2)


        ' Counter for the box loops in the artwork pass and the row index in the employee loop.
        ' The data pass resets it to 0 before the loop.
        Dim lintTempInt As Integer
        Dim lblnIsQuarter4 As Boolean
        Dim lstrTempStr1 As String
        Dim lstrTempStr2 As String
        ' Holds the Y extents used for the table's rules and dividers.
        Dim lsngTempSng As Single
        Dim lsngTempX As Single
        Dim lsngTempY As Single

        ' Alias for the page Graphics. The barcode uses moPrArgs.Graphics directly, which is the
        ' same object.
        Dim lcolGfx As Drawing.Graphics = moPrArgs.Graphics
        'If the print object is not valid, then signal it and exit:
        If Not mf_PrTXValid Then
            ' Same invalid-object exit as the other pages. It disposes all four drawing objects,
            ' including the 2-unit pen.
            lsngTempY = PrintResult(PrintResults.prNullPrintObject, "", "None")
            lsngTempX = mf_PrX
            Call NoPermission(lsngTempX, lsngTempY)
            lfntCourier10 = Nothing
            lcolPenCorner.Dispose()
            lbrsBlack.Dispose()
            lcolPen.Dispose()
            lcolPenBlackDot.Dispose()
            Return
        End If

        'print the top of the form: only if test printing or form printing
        If moPrArgs.IsDisplayed = True Or mf_PrIsDisplayed = True Then
            'print the Form ID
            lfntCourier10 = New Drawing.Font("Arial", 14, Drawing.FontStyle.Bold)
            lsngTempX = mf_PrMasterX + 4
            lsngTempY = mf_PrMasterY + 5
            ' Attachment title in 14-point bold at the top left.
            lcolGfx.DrawString("NYS-45-ATT-MN", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)

            lfntCourier10 = New Drawing.Font("Arial", 9, Drawing.FontStyle.Regular)
            lsngTempX = mf_PrMasterX + 120
            lsngTempY = mf_PrMasterY + 24
            ' The revision goes at X+120, Y+24, under the title.
            lcolGfx.DrawString(ms_Revision, lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)

            lsngTempX = mf_PrMasterX + 5
            lsngTempY = mf_PrMasterY + 44
            ' Filled circle below the title, at X+5, Y+44.
            lcolGfx.FillEllipse(lbrsBlack, lsngTempX, lsngTempY, 13, 13)

            'print the form code in the barcode
            lstrTempStr1 = "6"
            ' The attachment code starts with 6 instead of 4 and uses page digit 1, giving
            ' "6062911". Check: 6+6+9+1 = 22, ×3 = 66, + 0+2+1 = 69, and 10 − 9 = 1, so the code
            ' is "60629111".
            lstrTempStr1 = lstrTempStr1 & "06"
            lstrTempStr1 = lstrTempStr1 & Me.ms_FormYear
            lstrTempStr1 = lstrTempStr1 & ms_FormUICode
            lstrTempStr1 = lstrTempStr1 & "1"
            lsngTempX = CInt(lstrTempStr1.Substring(0, 1)) + CInt(lstrTempStr1.Substring(2, 1)) + CInt(lstrTempStr1.Substring(4, 1)) + CInt(lstrTempStr1.Substring(6, 1))
            lsngTempX *= 3
            lsngTempX = lsngTempX + CInt(lstrTempStr1.Substring(1, 1)) + CInt(lstrTempStr1.Substring(3, 1)) + CInt(lstrTempStr1.Substring(5, 1))
            lsngTempX = (10 - (lsngTempX Mod 10))
            ' The eighth character is the check value, converted from Single without decimals.
            lstrTempStr1 = lstrTempStr1 & CType(lsngTempX, String)
            lsngTempX = mf_PrMasterX + 540
            ' The barcode origin is 540 units right of the master origin and 4 units above it.
            lsngTempY = mf_PrMasterY - 4
            ' Set the Licensing: 
            Neodynamic.WinControls.BarcodeProfessional.BarcodeProfessional.LicenseOwner = "Jane Example-Developer"
            Neodynamic.WinControls.BarcodeProfessional.BarcodeProfessional.LicenseKey = LP_License

            Dim lobjBarcode As Neodynamic.WinControls.BarcodeProfessional.BarcodeProfessional = New Neodynamic.WinControls.BarcodeProfessional.BarcodeProfessional

            With lobjBarcode
                .Text = ""
                .Code = lstrTempStr1
                .Symbology = Neodynamic.WinControls.BarcodeProfessional.Symbology.PDF417
                .DisplayCode = False
                .Size = New Size(192, 36)
                .BarHeight = 15
                .AddChecksum = False
                .AutoSize = True
            End With
            ' Same options as the other barcodes. Only the code and the position differ.
            lobjBarcode.DrawOnCanvas(moPrArgs.Graphics, New PointF(lsngTempX, lsngTempY), 2.6)
            lobjBarcode.Dispose()

            'print the form code number
            lfntCourier10 = New Drawing.Font("Arial", 8, Drawing.FontStyle.Bold)
            lsngTempX = mf_PrMasterX + 640
            lsngTempY = mf_PrMasterY + 48
            ' The readable digits are in 8-point bold at X+640, Y+48, smaller than the 9-point
            ' digits on the front and back.
            lcolGfx.DrawString(lstrTempStr1, lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)

            lfntCourier10 = New Drawing.Font("Arial", 11.5, Drawing.FontStyle.Bold)
            lsngTempX = mf_PrMasterX + 165
            lsngTempY = mf_PrMasterY + 5
            ' Two-line heading at X+165, 27 units between the lines.
            lcolGfx.DrawString("Quarterly Combined Withholding, Wage Reporting,", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)
            lsngTempX = mf_PrMasterX + 165
            lsngTempY = mf_PrMasterY + 32
            lcolGfx.DrawString("And Unemployment Insurance Return-Attachment", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)

            lfntCourier10 = New Drawing.Font("Arial", 7.5, Drawing.FontStyle.Regular)
            lsngTempX = mf_PrMasterX + 3
            lsngTempY = mf_PrMasterY + 81
            ' The data pass prints the withholding ID at X+180, Y+76, to the right of this label.
            lcolGfx.DrawString("Withholding identification number:", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)

            lfntCourier10 = New Drawing.Font("Arial", 8.5, Drawing.FontStyle.Bold)
            lsngTempX = mf_PrMasterX + 3
            lsngTempY = mf_PrMasterY + 128
            lcolGfx.DrawString("Employer legal name:", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)
            ' The underline is 46 units below the label, at Y+174. The data pass writes the name
            ' at Y+150, above it.
            lcolGfx.DrawLine(lcolPen, lsngTempX, lsngTempY + 46, lsngTempX + 300, lsngTempY + 46)

            lfntCourier10 = New Drawing.Font("Arial", 8, Drawing.FontStyle.Regular)
            lsngTempX = mf_PrMasterX + 455
            lsngTempY = mf_PrMasterY + 71
            ' Instruction line above choices A, B and C, drawn in runs with a bold italic X.
            lcolGfx.DrawString("Mark an", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)
            lfntCourier10 = New Drawing.Font("Arial", 8, Drawing.FontStyle.Bold Or Drawing.FontStyle.Italic)
            lsngTempX = mf_PrMasterX + 502
            lsngTempY = mf_PrMasterY + 71
            lcolGfx.DrawString("X", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)
            lfntCourier10 = New Drawing.Font("Arial", 8, Drawing.FontStyle.Regular)
            lsngTempX = mf_PrMasterX + 515
            lsngTempY = mf_PrMasterY + 71
            lcolGfx.DrawString("in the applicable box(es):", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)

            lfntCourier10 = New Drawing.Font("Arial", 9, Drawing.FontStyle.Bold)
            lsngTempX = mf_PrMasterX + 455
            lsngTempY = mf_PrMasterY + 91
            lcolGfx.DrawString("A.", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)
            lfntCourier10 = New Drawing.Font("Arial", 9, Drawing.FontStyle.Regular)
            lsngTempX = mf_PrMasterX + 477
            lsngTempY = mf_PrMasterY + 91
            ' Choice A has two options. The data pass marks Original at X+550 and Amended return
            ' at X+720, both on Y+85.
            lcolGfx.DrawString("Original", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)

            lfntCourier10 = New Drawing.Font("Arial", 9, Drawing.FontStyle.Bold)
            lsngTempX = mf_PrMasterX + 580
            lsngTempY = mf_PrMasterY + 91
            lcolGfx.DrawString("or", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)
            lfntCourier10 = New Drawing.Font("Arial", 9, Drawing.FontStyle.Regular)
            lsngTempX = mf_PrMasterX + 608
            lsngTempY = mf_PrMasterY + 91
            lcolGfx.DrawString("Amended return", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)

            lfntCourier10 = New Drawing.Font("Arial", 6, Drawing.FontStyle.Regular)
            lsngTempX = mf_PrMasterX + 460
            lsngTempY = mf_PrMasterY + 122
            ' Quarter labels at X 460, 520, 582 and 644, with the tax year caption at 700. The tax
            ' year caption sits 115 units further right than on the front.
            lcolGfx.DrawString("Jan 1 -", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)
            lsngTempX = mf_PrMasterX + 460
            lsngTempY = mf_PrMasterY + 131
            lcolGfx.DrawString("Mar 31", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)

            lsngTempX = mf_PrMasterX + 520
            lsngTempY = mf_PrMasterY + 122
            lcolGfx.DrawString("Apr 1 -", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)
            lsngTempX = mf_PrMasterX + 520
            lsngTempY = mf_PrMasterY + 131
            lcolGfx.DrawString("Jun 30", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)

            lsngTempX = mf_PrMasterX + 582
            lsngTempY = mf_PrMasterY + 122
            lcolGfx.DrawString("July 1 -", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)
            lsngTempX = mf_PrMasterX + 582
            lsngTempY = mf_PrMasterY + 131
            lcolGfx.DrawString("Sep 30", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)

            lsngTempX = mf_PrMasterX + 644
            lsngTempY = mf_PrMasterY + 122
            lcolGfx.DrawString("Oct 1 -", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)
            lsngTempX = mf_PrMasterX + 644
            lsngTempY = mf_PrMasterY + 131
            lcolGfx.DrawString("Dec 31", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)

            lsngTempX = mf_PrMasterX + 700
            lsngTempY = mf_PrMasterY + 122
            lcolGfx.DrawString("Tax", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)
            lsngTempX = mf_PrMasterX + 700
            lsngTempY = mf_PrMasterY + 131
            lcolGfx.DrawString("year", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)


            lfntCourier10 = New Drawing.Font("Arial", 8, Drawing.FontStyle.Bold)
            lsngTempX = mf_PrMasterX + 494
            lsngTempY = mf_PrMasterY + 138
            ' Digits at X 494, 555, 618 and 679. The data pass marks the quarter at 492, 550, 616
            ' and 677, a few units left of each digit, on Y+117.
            lcolGfx.DrawString("1", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)
            lsngTempX = mf_PrMasterX + 555
            lsngTempY = mf_PrMasterY + 138
            lcolGfx.DrawString("2", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)
            lsngTempX = mf_PrMasterX + 618
            lsngTempY = mf_PrMasterY + 138
            lcolGfx.DrawString("3", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)
            lsngTempX = mf_PrMasterX + 679
            lsngTempY = mf_PrMasterY + 138
            lcolGfx.DrawString("4", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)

            lfntCourier10 = New Drawing.Font("Arial", 7.5, Drawing.FontStyle.Regular)
            lsngTempX = mf_PrMasterX + 726
            lsngTempY = mf_PrMasterY + 138
            ' Year placeholder at X+726. The data pass prints the year at X+725, Y+117.
            lcolGfx.DrawString("Y   Y", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)


            lfntCourier10 = New Drawing.Font("Arial", 9, Drawing.FontStyle.Bold)
            lsngTempX = mf_PrMasterX + 455
            lsngTempY = mf_PrMasterY + 160
            lcolGfx.DrawString("B.", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)
            lfntCourier10 = New Drawing.Font("Arial", 8.5, Drawing.FontStyle.Regular)
            lsngTempX = mf_PrMasterX + 477
            lsngTempY = mf_PrMasterY + 161
            ' No data pass marks choice B. Only A, the quarter, the year and C receive marks.
            lcolGfx.DrawString("Other wages only reported on this page", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)
            lcolGfx.DrawLine(lcolPenCorner, lsngTempX + 220, lsngTempY + 10, lsngTempX + 230, lsngTempY + 10)

            lfntCourier10 = New Drawing.Font("Arial", 9, Drawing.FontStyle.Bold)
            lsngTempX = mf_PrMasterX + 455
            lsngTempY = mf_PrMasterY + 193
            lcolGfx.DrawString("C.", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)

            lfntCourier10 = New Drawing.Font("Arial", 8.5, Drawing.FontStyle.Bold)
            lsngTempX = mf_PrMasterX + 477
            lsngTempY = mf_PrMasterY + 194
            lcolGfx.DrawString("Seasonal employer", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)
            ' Dotted leader towards the seasonal mark, which the data pass draws at X+725, Y+190.
            lcolGfx.DrawLine(lcolPenCorner, lsngTempX + 115, lsngTempY + 10, lsngTempX + 230, lsngTempY + 10)

            'print the guts of the table
            lcolGfx.DrawRectangle(lcolPen, mf_PrMasterX + 5, mf_PrMasterY + 210, 750, 83)
            ' This rule at Y+268 splits the 750-by-83 header box between the section headings and
            ' the column captions.
            lcolGfx.DrawLine(lcolPen, mf_PrMasterX + 5, mf_PrMasterY + 268, mf_PrMasterX + 755, mf_PrMasterY + 268)

            lfntCourier10 = New Drawing.Font("Arial", 10, Drawing.FontStyle.Bold)
            lsngTempX = mf_PrMasterX + 82
            lsngTempY = mf_PrMasterY + 228
            lcolGfx.DrawString("Quarterly employee/payee wage reporting information", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)
            lfntCourier10 = New Drawing.Font("Arial", 9, Drawing.FontStyle.Italic)
            lsngTempX = mf_PrMasterX + 61
            lsngTempY = mf_PrMasterY + 244
            lcolGfx.DrawString("(", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)
            lfntCourier10 = New Drawing.Font("Arial", 9, Drawing.FontStyle.Bold Or Drawing.FontStyle.Italic)
            lsngTempX = mf_PrMasterX + 64
            lsngTempY = mf_PrMasterY + 244
            lcolGfx.DrawString("Do not", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)
            lfntCourier10 = New Drawing.Font("Arial", 9, Drawing.FontStyle.Italic)
            lsngTempX = mf_PrMasterX + 108
            lsngTempY = mf_PrMasterY + 244
            ' The caption is split into three runs so that "Do not" can be bold italic.
            lcolGfx.DrawString("enter negative numbers in columns c, d, and e; see instructions)", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)


            'print the totals box
            lfntCourier10 = New Drawing.Font("Arial", 9, Drawing.FontStyle.Bold)
            lsngTempX = mf_PrMasterX + 525
            lsngTempY = mf_PrMasterY + 216
            ' The annual totals note sits in the right part of the header, right of the divider at
            ' X+521.
            lcolGfx.DrawString("Annual wage and withholding totals", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)
            lfntCourier10 = New Drawing.Font("Arial", 8, Drawing.FontStyle.Regular)
            lsngTempX = mf_PrMasterX + 525
            lsngTempY = mf_PrMasterY + 233
            lcolGfx.DrawString("If this return is for the 4th quarter or the last", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)
            lsngTempX = mf_PrMasterX + 525
            lsngTempY = mf_PrMasterY + 243
            lcolGfx.DrawString("return you will be filing for the calendar year,", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)
            lsngTempX = mf_PrMasterX + 525
            lsngTempY = mf_PrMasterY + 253
            lcolGfx.DrawString("complete columns d and e.", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)


            'print the column headers
            lfntCourier10 = New Drawing.Font("Arial", 8, Drawing.FontStyle.Bold)
            lsngTempX = mf_PrMasterX + 18
            lsngTempY = mf_PrMasterY + 280
            ' Column captions at X 18, 164, 363, 528 and 671, each between the dividers drawn
            ' further down.
            lcolGfx.DrawString("a", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)
            lfntCourier10 = New Drawing.Font("Arial", 8, Drawing.FontStyle.Regular)
            lsngTempX = mf_PrMasterX + 30
            lsngTempY = mf_PrMasterY + 280
            lcolGfx.DrawString("Social security number", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)
            lfntCourier10 = New Drawing.Font("Arial", 8, Drawing.FontStyle.Bold)
            lsngTempX = mf_PrMasterX + 164
            lsngTempY = mf_PrMasterY + 280
            lcolGfx.DrawString("b", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)
            lfntCourier10 = New Drawing.Font("Arial", 8, Drawing.FontStyle.Regular)
            lsngTempX = mf_PrMasterX + 178
            lsngTempY = mf_PrMasterY + 280
            lcolGfx.DrawString("Last name, first name, middle initial", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)

            lfntCourier10 = New Drawing.Font("Arial", 8, Drawing.FontStyle.Bold)
            lsngTempX = mf_PrMasterX + 363
            lsngTempY = mf_PrMasterY + 270
            lcolGfx.DrawString("c", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)
            lfntCourier10 = New Drawing.Font("Arial", 8, Drawing.FontStyle.Regular)
            lsngTempX = mf_PrMasterX + 378
            lsngTempY = mf_PrMasterY + 270
            lcolGfx.DrawString("UI total remuneration/gross", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)
            lsngTempX = mf_PrMasterX + 378
            lsngTempY = mf_PrMasterY + 280
            lcolGfx.DrawString("wages paid this quarter", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)

            lfntCourier10 = New Drawing.Font("Arial", 8, Drawing.FontStyle.Bold)
            lsngTempX = mf_PrMasterX + 528
            lsngTempY = mf_PrMasterY + 270
            lcolGfx.DrawString("d", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)
            lfntCourier10 = New Drawing.Font("Arial", 8, Drawing.FontStyle.Regular)
            lsngTempX = mf_PrMasterX + 543
            lsngTempY = mf_PrMasterY + 270
            lcolGfx.DrawString("Gross wages or", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)
            lsngTempX = mf_PrMasterX + 543
            lsngTempY = mf_PrMasterY + 280
            lcolGfx.DrawString("distribution", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)
            lfntCourier10 = New Drawing.Font("Arial", 6.5, Drawing.FontStyle.Italic)
            lsngTempX = mf_PrMasterX + 601
            lsngTempY = mf_PrMasterY + 282
            lcolGfx.DrawString("(see instr.)", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)

            lfntCourier10 = New Drawing.Font("Arial", 8, Drawing.FontStyle.Bold)
            lsngTempX = mf_PrMasterX + 671
            lsngTempY = mf_PrMasterY + 270
            lcolGfx.DrawString("e", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)
            lfntCourier10 = New Drawing.Font("Arial", 8, Drawing.FontStyle.Regular)
            lsngTempX = mf_PrMasterX + 685
            lsngTempY = mf_PrMasterY + 270
            lcolGfx.DrawString("Total tax", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)
            lsngTempX = mf_PrMasterX + 685
            lsngTempY = mf_PrMasterY + 280
            lcolGfx.DrawString("withheld", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)

            For lintTempInt = 0 To 15
                ' Sixteen rules from Y+325 to Y+827.5, 33.5 apart. Each is the bottom of one
                ' employee row, and the data pass draws that row's text 19 units above it, at
                ' Y+306 + 33.5 × i.
                lcolGfx.DrawLine(lcolPen, mf_PrMasterX + 5, mf_PrMasterY + 325 + (lintTempInt * 33.5), mf_PrMasterX + 755, mf_PrMasterY + 325 + (lintTempInt * 33.5))
            Next
            ' 502.5 is 15 × 33.5, the bottom of the last employee row.
            lsngTempSng = CType(502.5, Single)
            ' Left border from the caption rule at Y+293 down to the last row rule at Y+827.5.
            lcolGfx.DrawLine(lcolPen, mf_PrMasterX + 5, mf_PrMasterY + 293, mf_PrMasterX + 5, mf_PrMasterY + 325 + lsngTempSng)

            ' The dividers after column a (X+162) and column b (X+359) start higher, at Y+268, and
            ' stop at the last employee row, because the totals rows begin at X+325.
            lcolGfx.DrawLine(lcolPen, mf_PrMasterX + 162, mf_PrMasterY + 268, mf_PrMasterX + 162, mf_PrMasterY + 325 + lsngTempSng)
            lcolGfx.DrawLine(lcolPen, mf_PrMasterX + 359, mf_PrMasterY + 268, mf_PrMasterX + 359, mf_PrMasterY + 325 + lsngTempSng)

            ' The left edge of the total rows runs from the last employee row down to 569.5 = 17 ×
            ' 33.5. That covers two extra rows: this page's total and the grand total.
            lcolGfx.DrawLine(lcolPen, mf_PrMasterX + 325, mf_PrMasterY + 325 + lsngTempSng, mf_PrMasterX + 325, mf_PrMasterY + 325 + 569.5)
            ' 536 = 16 × 33.5 separates the page-total row from the grand-total row.
            lsngTempSng = CType(536, Single)
            lcolGfx.DrawLine(lcolPen, mf_PrMasterX + 325, mf_PrMasterY + 325 + lsngTempSng, mf_PrMasterX + 755, mf_PrMasterY + 325 + lsngTempSng)

            lsngTempSng = CType(569.5, Single)
            lcolGfx.DrawLine(lcolPen, mf_PrMasterX + 325, mf_PrMasterY + 325 + lsngTempSng, mf_PrMasterX + 755, mf_PrMasterY + 325 + lsngTempSng)

            ' Dividers at X 480, 521, 620, 650 and 728 run down to Y+894.5, through both totals
            ' rows. 480, 620 and 728 set the cents apart, while 521 and 650 separate columns c, d
            ' and e.
            lcolGfx.DrawLine(lcolPen, mf_PrMasterX + 480, mf_PrMasterY + 293, mf_PrMasterX + 480, mf_PrMasterY + 325 + lsngTempSng)
            lcolGfx.DrawLine(lcolPen, mf_PrMasterX + 521, mf_PrMasterY + 210, mf_PrMasterX + 521, mf_PrMasterY + 325 + lsngTempSng)
            lcolGfx.DrawLine(lcolPen, mf_PrMasterX + 620, mf_PrMasterY + 293, mf_PrMasterX + 620, mf_PrMasterY + 325 + lsngTempSng)
            lcolGfx.DrawLine(lcolPen, mf_PrMasterX + 650, mf_PrMasterY + 268, mf_PrMasterX + 650, mf_PrMasterY + 325 + lsngTempSng)
            lcolGfx.DrawLine(lcolPen, mf_PrMasterX + 728, mf_PrMasterY + 293, mf_PrMasterX + 728, mf_PrMasterY + 325 + lsngTempSng)

            ' Right border, from Y+293 to the bottom of the grand-total row.
            lcolGfx.DrawLine(lcolPen, mf_PrMasterX + 755, mf_PrMasterY + 293, mf_PrMasterX + 755, mf_PrMasterY + 325 + lsngTempSng)

            'print the Page X of Y information
            lfntCourier10 = New Drawing.Font("Arial", 9, Drawing.FontStyle.Regular)
            lsngTempX = mf_PrMasterX + 5
            lsngTempY = mf_PrMasterY + 847
            lcolGfx.DrawString("Page No.", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)
            ' Two short lines for the page number and the page count. The data pass prints them at
            ' X+62 and X+120, Y+840.
            lcolGfx.DrawLine(lcolPen, lsngTempX + 60, lsngTempY + 13, lsngTempX + 90, lsngTempY + 13)
            lsngTempX = mf_PrMasterX + 103
            lsngTempY = mf_PrMasterY + 847
            lcolGfx.DrawString("of", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)
            lcolGfx.DrawLine(lcolPen, lsngTempX + 20, lsngTempY + 13, lsngTempX + 55, lsngTempY + 13)

            lfntCourier10 = New Drawing.Font("Arial", 10, Drawing.FontStyle.Bold)
            lsngTempX = mf_PrMasterX + 162
            lsngTempY = mf_PrMasterY + 845
            ' Captions for the two totals rows. The data pass prints page totals at Y+842 and
            ' grand totals at Y+875.
            lcolGfx.DrawString("Total this page only", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)
            lcolGfx.DrawLine(lcolPenCorner, lsngTempX + 140, lsngTempY + 14, lsngTempX + 155, lsngTempY + 14)
            lsngTempX = mf_PrMasterX + 110
            lsngTempY = mf_PrMasterY + 864
            lcolGfx.DrawString("If first page, enter grand totals", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)
            lsngTempX = mf_PrMasterX + 110
            lsngTempY = mf_PrMasterY + 879
            lcolGfx.DrawString("of all pages", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)
            lcolGfx.DrawLine(lcolPenCorner, lsngTempX + 85, lsngTempY + 15, lsngTempX + 205, lsngTempY + 15)

            'print the Employer Contact box
            lsngTempX = mf_PrMasterX + 6
            lsngTempY = mf_PrMasterY + 919
            lcolGfx.FillEllipse(lbrsBlack, lsngTempX, lsngTempY, 13, 13)
            ' The contact box is 705 by 33.5, with dividers at X+150 and X+574. The data pass
            ' prints the contact name at X+160 and the telephone at X+580, both on Y+921.
            lcolGfx.DrawRectangle(lcolPen, mf_PrMasterX + 50, mf_PrMasterY + 907, 705, 33.5F)
            lfntCourier10 = New Drawing.Font("Arial", 8, Drawing.FontStyle.Regular)
            lsngTempX = mf_PrMasterX + 50
            lsngTempY = mf_PrMasterY + 914
            lcolGfx.DrawString("Contact information", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)
            lfntCourier10 = New Drawing.Font("Arial", 7, Drawing.FontStyle.Italic)
            lsngTempX = mf_PrMasterX + 62
            lsngTempY = mf_PrMasterY + 927
            lcolGfx.DrawString("(see instructions)", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)
            lcolGfx.DrawLine(lcolPen, mf_PrMasterX + 150, mf_PrMasterY + 907, mf_PrMasterX + 150, CType(mf_PrMasterY + 907 + 33.5, Single))

            lfntCourier10 = New Drawing.Font("Arial", 8, Drawing.FontStyle.Regular)
            lsngTempX = mf_PrMasterX + 152
            lsngTempY = mf_PrMasterY + 908
            lcolGfx.DrawString("Name", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)
            lcolGfx.DrawLine(lcolPen, mf_PrMasterX + 574, mf_PrMasterY + 907, mf_PrMasterX + 574, CType(mf_PrMasterY + 907 + 33.5, Single))

            lsngTempX = mf_PrMasterX + 576
            lsngTempY = mf_PrMasterY + 908
            lcolGfx.DrawString("Daytime telephone number", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)

            'print the legend for office use only
            lfntCourier10 = New Drawing.Font("Arial", 6.3, Drawing.FontStyle.Italic)
            lsngTempX = mf_PrMasterX + 10
            lsngTempY = mf_PrMasterY + 965
            ' Office-use legend at the bottom left, above the postmark and received-date boxes.
            lcolGfx.DrawString("For office use only", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)

            lfntCourier10 = New Drawing.Font("Arial", 6.3, Drawing.FontStyle.Regular)
            lsngTempX = mf_PrMasterX + 10
            lsngTempY = mf_PrMasterY + 974
            lcolGfx.DrawString("Postmark", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)

            ' Dividers every 17 from X+28 split the 100-wide box into five cells of 17 and a last
            ' cell of 15.
            lcolGfx.DrawRectangle(lcolPenBlackDot, mf_PrMasterX + 11, mf_PrMasterY + 985, 100, 25)
            For lintTempInt = 0 To 4
                lcolGfx.DrawLine(lcolPenBlackDot, mf_PrMasterX + 28 + (lintTempInt * 17), mf_PrMasterY + 985, mf_PrMasterX + 28 + (lintTempInt * 17), mf_PrMasterY + 1010)
            Next

            lfntCourier10 = New Drawing.Font("Arial", 6.3, Drawing.FontStyle.Regular)
            lsngTempX = mf_PrMasterX + 121
            lsngTempY = mf_PrMasterY + 974
            lcolGfx.DrawString("Received date", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)

            ' Received-date box, the same shape as the postmark box and 110 units to its right.
            ' Its dividers start at X+138.
            lcolGfx.DrawRectangle(lcolPenBlackDot, mf_PrMasterX + 121, mf_PrMasterY + 985, 100, 25)
            For lintTempInt = 0 To 4
                lcolGfx.DrawLine(lcolPenBlackDot, mf_PrMasterX + 138 + (lintTempInt * 17), mf_PrMasterY + 985, mf_PrMasterX + 138 + (lintTempInt * 17), mf_PrMasterY + 1010)
            Next

            'print the return address text
            lfntCourier10 = New Drawing.Font("Arial", 8, Drawing.FontStyle.Regular)
            lsngTempX = mf_PrMasterX + 250
            lsngTempY = mf_PrMasterY + 970
            lcolGfx.DrawString("Mail to:", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)
            lfntCourier10 = New Drawing.Font("Arial", 8, Drawing.FontStyle.Bold)
            lsngTempX = mf_PrMasterX + 297
            lsngTempY = mf_PrMasterY + 970
            lcolGfx.DrawString("NYS EMPLOYMENT TAXES", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)
            lsngTempX = mf_PrMasterX + 297
            lsngTempY = mf_PrMasterY + 980
            lcolGfx.DrawString("PO BOX 4119", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)
            lsngTempX = mf_PrMasterX + 297
            lsngTempY = mf_PrMasterY + 990
            lcolGfx.DrawString("BINGHAMTON NY 13902-4119", lfntCourier10, lbrsBlack, lsngTempX, lsngTempY)

            'print the return address circle in the main instruction block
            lsngTempX = mf_PrMasterX + 728
            lsngTempY = mf_PrMasterY + 993
            ' Filled circle at the bottom right, at X+728, Y+993.
            lcolGfx.FillEllipse(lbrsBlack, lsngTempX, lsngTempY, 13, 13)
        End If

        ' The attachment header follows the same rule as the front: (IsDisplayed And Not test) Or
        ' mf_PrIsPrinted.
        If moPrArgs.IsDisplayed = True And mf_PrIsTest = False Or mf_PrIsPrinted = True Then
            '/print the State Withholding account number
            lsngTempX = mf_PrX + 180
            ' X+180, Y+76 places the ID right of the label drawn at Y+81.
            lsngTempY = mf_PrY + 76
            ' The withholding ID uses the same ink and non-ink layout as the front and back pages,
            ' starting at X+180.
            lstrTempStr2 = moPrArgs.RpXML.SelectSingleNode("//Company/StateAccountWH").InnerText
            lstrTempStr2 = Format_MN_Withholding_ID(lstrTempStr2)

            If moPrArgs.OutputType = PrBase.PrintTypes.ptInkTwoPage Then
                If lstrTempStr2.Length = 10 Then
                    lstrTempStr2 = lstrTempStr2.Insert(9, "    ")
                ElseIf lstrTempStr2.Length = 12 Then
                    lstrTempStr2 = lstrTempStr2.Insert(11, "  ")
                End If

                ' Same ink layout as on the front and back pages.
                lcolGfx.DrawString(lstrTempStr2, moPrFont, moPrBrush, lsngTempX, lsngTempY)
            Else
                If lstrTempStr2.Length = 10 Then
                    lcolGfx.DrawString(lstrTempStr2.Substring(0, 9), moPrFont, moPrBrush, lsngTempX, lsngTempY)
                    lcolGfx.DrawString(lstrTempStr2.Substring(9, 1), moPrFont, moPrBrush, lsngTempX + 190, lsngTempY)
                ElseIf lstrTempStr2.Length = 12 Then
                    lcolGfx.DrawString(lstrTempStr2.Substring(0, 9), moPrFont, moPrBrush, lsngTempX, lsngTempY)
                    lcolGfx.DrawString(lstrTempStr2.Substring(9, 2), moPrFont, moPrBrush, lsngTempX + 125, lsngTempY)
                    lcolGfx.DrawString(lstrTempStr2.Substring(11, 1), moPrFont, moPrBrush, lsngTempX + 190, lsngTempY)
                Else
                    lcolGfx.DrawString(lstrTempStr2, moPrFont, moPrBrush, lsngTempX, lsngTempY)
                End If
            End If

            lstrTempStr1 = moPrArgs.RpXML.SelectSingleNode("//Company/Name").InnerText.ToUpper
            '/print the Employer Name
            lsngTempX = mf_PrX
            lsngTempY = mf_PrY + 150
            ' The name is drawn at Y+150, above the underline at Y+174.
            lcolGfx.DrawString(lstrTempStr1, moPrFont, moPrBrush, lsngTempX, lsngTempY)

            lstrTempStr1 = moPrArgs.RpXML.SelectSingleNode("//AdditionalData/Amended").InnerText
            ' Exactly one box is always marked. "True" (case-sensitive) marks Amended return, and
            ' anything else marks Original.
            If lstrTempStr1 = "True" Then
                ' X+720 is the Amended return option.
                lsngTempX = mf_PrX + 720
            Else
                ' X+550 is the Original option.
                lsngTempX = mf_PrX + 550
            End If
            lsngTempY = mf_PrY + 85
            lcolGfx.DrawString("X", moPrFont, moPrBrush, lsngTempX, lsngTempY)

            '/print the Quarter
            lstrTempStr1 = moPrArgs.RpXML.SelectSingleNode("//ReportPeriod/Quarter").InnerText
            ' Quarter must be "1" to "4". The X positions here differ from the front page because
            ' the quarter boxes are placed differently on the attachment.
            Select Case lstrTempStr1
                Case "1"
                    lsngTempX = mf_PrX + 492
                Case "2"
                    lsngTempX = mf_PrX + 550
                Case "3"
                    lsngTempX = mf_PrX + 616
                Case "4"
                    lsngTempX = mf_PrX + 677
            End Select
            ' All quarter marks share Y+117 with the year.
            lsngTempY = mf_PrY + 117
            lcolGfx.DrawString("X", moPrFont, moPrBrush, lsngTempX, lsngTempY)

            '/print the year
            lstrTempStr1 = moPrArgs.RpXML.SelectSingleNode("//ReportPeriod/Year").InnerText
            ' Keeps the last two digits of the year, as on the front page.
            lstrTempStr1 = lstrTempStr1.Substring(2, 2)
            ' The year goes at X+725, under the placeholder at X+726.
            lsngTempX = mf_PrX + 725
            lsngTempY = mf_PrY + 117
            lcolGfx.DrawString(lstrTempStr1, moPrFont, moPrBrush, lsngTempX, lsngTempY)

            'print the SEASONAL FLAG
            lstrTempStr1 = moPrArgs.RpXML.SelectSingleNode("//AdditionalData/Seasonal").InnerText
            ' Only the exact text "True" marks the seasonal box.
            If lstrTempStr1 = "True" Then
                ' Seasonal mark at X+725, Y+190, on the dotted leader.
                lsngTempX = mf_PrX + 725
                lsngTempY = mf_PrY + 190
                lcolGfx.DrawString("X", moPrFont, moPrBrush, lsngTempX, lsngTempY)
            End If
        End If

        'print the employee data, totals and contact information
        If moPrArgs.IsDisplayed = True And mf_PrIsTest = False Or mf_PrIsAdditionalPrinted = True Then
            ' Attachment numbering starts at report page 3, so report page 3 is attachment page 1
            ' and report page 5 is attachment page 3.
            Dim llngPage As Integer             'the page number
            ' Despite its name, this holds the number of attachment pages, not an employee count.
            Dim lintEmpTotal As Integer         'total number of pages
            ' Loop variable for the Employee children of the page node passed in.
            Dim lcolEmployee As XmlNode         'employee object

            'the attachment pages are numbered from the third page of the report
            llngPage = moPrArgs.Page - 2

            'Use quarter 4 flag to determine whether to print columns d and e.
            If moPrArgs.RpXML.SelectSingleNode("//ReportPeriod/Quarter").InnerText = "4" Then
                ' Only the exact text "4" enables columns d and e on this page.
                lblnIsQuarter4 = True
            Else
                ' Any other text leaves columns d and e blank on this attachment page.
                lblnIsQuarter4 = False
            End If


            'print employee data
            lintTempInt = 0


            ' The loop does not stop at 16. Each Page node must hold no more than 16 employees, or
            ' rows run into the totals.
            For Each lcolEmployee In anodPage.SelectNodes("Employee")
                ' Rows start at Y+306 and step 33.5, so row 16 (i = 15) sits at Y+808.5, inside
                ' the last ruled row.
                lsngTempY = mf_PrY + 306 + (lintTempInt * 33.5)
                ' For example, "123-45-6789" prints as "123456789".
                lstrTempStr1 = lcolEmployee.SelectSingleNode("SSAN").InnerText
                lstrTempStr1 = lstrTempStr1.Replace("-", "")
                ' On the attachment the SSN is left-aligned at X+10. The front page centres it.
                lsngTempX = mf_PrX + 10
                lcolGfx.DrawString(lstrTempStr1, moPrFont, moPrBrush, lsngTempX, lsngTempY)

                ' Same LAST, FIRST M build as on the front page.
                lstrTempStr1 = lcolEmployee.SelectSingleNode("LastName").InnerText.ToUpper
                lstrTempStr1 = lstrTempStr1 & ", "
                lstrTempStr1 = lstrTempStr1 & lcolEmployee.SelectSingleNode("FirstName").InnerText.ToUpper
                lstrTempStr1 = lstrTempStr1 & " "
                lstrTempStr2 = lcolEmployee.SelectSingleNode("MiddleName").InnerText.ToUpper
                If lstrTempStr2.Length > 0 Then lstrTempStr1 = lstrTempStr1 & lstrTempStr2.Substring(0, 1)
                ' The name is cut to 18 characters because column b here is narrower than on the
                ' front page (21).
                If lstrTempStr1.Length > 18 Then lstrTempStr1 = lstrTempStr1.Substring(0, 18)
                ' Column b text starts at X+163, just right of the divider at X+162.
                lsngTempX = mf_PrX + 163
                lcolGfx.DrawString(lstrTempStr1, moPrFont, moPrBrush, lsngTempX, lsngTempY)

                'Print out the UI totals
                lstrTempStr1 = lcolEmployee.SelectSingleNode("UIWages").InnerText
                lstrTempStr2 = lstrTempStr1.Substring(0, lstrTempStr1.IndexOf("."))
                ' Column c dollars end at X+480 and cents start at X+496. The amount must contain
                ' a ".".
                lsngTempX = mf_PrX + 480 - lcolGfx.MeasureString(lstrTempStr2, moPrFont).Width
                ' Right-aligned so the dollars end at the cents divider, X+480.
                lcolGfx.DrawString(lstrTempStr2, moPrFont, moPrBrush, lsngTempX, lsngTempY)
                lstrTempStr2 = lstrTempStr1.Substring(lstrTempStr1.IndexOf(".") + 1)
                lsngTempX = mf_PrX + 496
                lcolGfx.DrawString(lstrTempStr2, moPrFont, moPrBrush, lsngTempX, lsngTempY)

                'Print out the WH totals
                If lblnIsQuarter4 Then
                    ' Columns d and e use the same dollars and cents split. Dollars end at X+618
                    ' and X+725, and cents start at X+622 and X+729.
                    lstrTempStr1 = lcolEmployee.SelectSingleNode("WHWages").InnerText
                    lstrTempStr2 = lstrTempStr1.Substring(0, lstrTempStr1.IndexOf("."))
                    lsngTempX = mf_PrX + 618 - lcolGfx.MeasureString(lstrTempStr2, moPrFont).Width
                    lcolGfx.DrawString(lstrTempStr2, moPrFont, moPrBrush, lsngTempX, lsngTempY)
                    lstrTempStr2 = lstrTempStr1.Substring(lstrTempStr1.IndexOf(".") + 1)
                    lsngTempX = mf_PrX + 622
                    lcolGfx.DrawString(lstrTempStr2, moPrFont, moPrBrush, lsngTempX, lsngTempY)

                    lstrTempStr1 = lcolEmployee.SelectSingleNode("WHAmount").InnerText
                    lstrTempStr2 = lstrTempStr1.Substring(0, lstrTempStr1.IndexOf("."))
                    lsngTempX = mf_PrX + 725 - lcolGfx.MeasureString(lstrTempStr2, moPrFont).Width
                    lcolGfx.DrawString(lstrTempStr2, moPrFont, moPrBrush, lsngTempX, lsngTempY)

                    lstrTempStr2 = lstrTempStr1.Substring(lstrTempStr1.IndexOf(".") + 1)
                    lsngTempX = mf_PrX + 729
                    lcolGfx.DrawString(lstrTempStr2, moPrFont, moPrBrush, lsngTempX, lsngTempY)
                End If

                ' Moves on to the next 33.5 step for the following employee.
                lintTempInt += 1
            Next

            'print total boxes
            lsngTempY = mf_PrY + 842
            ' Page totals are read from this page's own node, so they cover only the employees
            ' listed on it.
            lstrTempStr1 = anodPage.SelectSingleNode("UIWages").InnerText
            ' UIWages must exist under the page node and contain a ".".
            lstrTempStr2 = lstrTempStr1.Substring(0, lstrTempStr1.IndexOf("."))
            lsngTempX = mf_PrX + 480 - lcolGfx.MeasureString(lstrTempStr2, moPrFont).Width
            lcolGfx.DrawString(lstrTempStr2, moPrFont, moPrBrush, lsngTempX, lsngTempY)
            lstrTempStr2 = lstrTempStr1.Substring(lstrTempStr1.IndexOf(".") + 1)
            lsngTempX = mf_PrX + 496
            lcolGfx.DrawString(lstrTempStr2, moPrFont, moPrBrush, lsngTempX, lsngTempY)

            If lblnIsQuarter4 Then
                ' Annual page totals are drawn only for quarter 4, like the employee rows.
                lstrTempStr1 = anodPage.SelectSingleNode("WHWages").InnerText
                lstrTempStr2 = lstrTempStr1.Substring(0, lstrTempStr1.IndexOf("."))
                lsngTempX = mf_PrX + 618 - lcolGfx.MeasureString(lstrTempStr2, moPrFont).Width
                lcolGfx.DrawString(lstrTempStr2, moPrFont, moPrBrush, lsngTempX, lsngTempY)
                lstrTempStr2 = lstrTempStr1.Substring(lstrTempStr1.IndexOf(".") + 1)
                lsngTempX = mf_PrX + 622
                lcolGfx.DrawString(lstrTempStr2, moPrFont, moPrBrush, lsngTempX, lsngTempY)

                lstrTempStr1 = anodPage.SelectSingleNode("WHAmount").InnerText
                lstrTempStr2 = lstrTempStr1.Substring(0, lstrTempStr1.IndexOf("."))
                lsngTempX = mf_PrX + 725 - lcolGfx.MeasureString(lstrTempStr2, moPrFont).Width
                lcolGfx.DrawString(lstrTempStr2, moPrFont, moPrBrush, lsngTempX, lsngTempY)

                lstrTempStr2 = lstrTempStr1.Substring(lstrTempStr1.IndexOf(".") + 1)
                lsngTempX = mf_PrX + 729
                lcolGfx.DrawString(lstrTempStr2, moPrFont, moPrBrush, lsngTempX, lsngTempY)
            End If

            ' Only the first attachment page carries grand totals, as the form text instructs.
            ' These are read from WageList, not from the page node.
            If llngPage = 1 Then
                'print grand total box
                lsngTempY = mf_PrY + 875
                ' The grand-total row sits one row (33 units) below the page-total row.
                lstrTempStr1 = moPrArgs.RpXML.SelectSingleNode("//WageList/UIWages").InnerText
                ' The grand total of UI wages comes from WageList and is right-aligned to X+480,
                ' like the page total.
                lstrTempStr2 = lstrTempStr1.Substring(0, lstrTempStr1.IndexOf("."))
                lsngTempX = mf_PrX + 480 - lcolGfx.MeasureString(lstrTempStr2, moPrFont).Width
                lcolGfx.DrawString(lstrTempStr2, moPrFont, moPrBrush, lsngTempX, lsngTempY)
                lstrTempStr2 = lstrTempStr1.Substring(lstrTempStr1.IndexOf(".") + 1)
                lsngTempX = mf_PrX + 496
                lcolGfx.DrawString(lstrTempStr2, moPrFont, moPrBrush, lsngTempX, lsngTempY)

                If lblnIsQuarter4 Then
                    ' The grand annual totals are likewise drawn only for quarter 4.
                    lstrTempStr1 = moPrArgs.RpXML.SelectSingleNode("//WageList/WHWages").InnerText
                    lstrTempStr2 = lstrTempStr1.Substring(0, lstrTempStr1.IndexOf("."))
                    lsngTempX = mf_PrX + 618 - lcolGfx.MeasureString(lstrTempStr2, moPrFont).Width
                    lcolGfx.DrawString(lstrTempStr2, moPrFont, moPrBrush, lsngTempX, lsngTempY)
                    lstrTempStr2 = lstrTempStr1.Substring(lstrTempStr1.IndexOf(".") + 1)
                    lsngTempX = mf_PrX + 622
                    lcolGfx.DrawString(lstrTempStr2, moPrFont, moPrBrush, lsngTempX, lsngTempY)

                    lstrTempStr1 = moPrArgs.RpXML.SelectSingleNode("//WageList/WHAmount").InnerText
                    lstrTempStr2 = lstrTempStr1.Substring(0, lstrTempStr1.IndexOf("."))
                    lsngTempX = mf_PrX + 725 - lcolGfx.MeasureString(lstrTempStr2, moPrFont).Width
                    lcolGfx.DrawString(lstrTempStr2, moPrFont, moPrBrush, lsngTempX, lsngTempY)

                    lstrTempStr2 = lstrTempStr1.Substring(lstrTempStr1.IndexOf(".") + 1)
                    lsngTempX = mf_PrX + 729
                    lcolGfx.DrawString(lstrTempStr2, moPrFont, moPrBrush, lsngTempX, lsngTempY)
                End If
            End If


            '/print the page number
            lstrTempStr1 = CStr(llngPage)
            ' Prints the attachment page number, e.g. report page 4 prints as 2.
            lsngTempX = mf_PrX + 62
            ' The page number goes at X+62, Y+840, on the short line after the Page No. caption.
            lsngTempY = mf_PrY + 840
            lcolGfx.DrawString(lstrTempStr1, moPrFont, moPrBrush, lsngTempX, lsngTempY)

            '/print the total number of pages
            lintEmpTotal = CInt(moPrArgs.RpXML.SelectSingleNode("//WageList/LastPage").InnerText) - 2
            ' LastPage − 2 is the number of attachment pages. For example LastPage 5 gives "of 3".
            lsngTempX = mf_PrX + 120
            ' The page count goes on the line after "of".
            lsngTempY = mf_PrY + 840
            lcolGfx.DrawString(CStr(lintEmpTotal), moPrFont, moPrBrush, lsngTempX, lsngTempY)

            'print the Employer Contact box information
            lstrTempStr1 = moPrArgs.RpXML.SelectSingleNode("//Contact/Name").InnerText.ToUpper
            ' The contact name is upper-cased and not truncated.
            lsngTempX = mf_PrX + 160
            ' Contact name in the middle cell of the contact box.
            lsngTempY = mf_PrY + 921
            lcolGfx.DrawString(lstrTempStr1, moPrFont, moPrBrush, lsngTempX, lsngTempY)
            ' The contact telephone is printed exactly as stored, without the stripping applied to
            ' the other phone numbers.
            lstrTempStr1 = moPrArgs.RpXML.SelectSingleNode("//Contact/Telephone").InnerText
            ' Telephone in the right cell, from X+580.
            lsngTempX = mf_PrX + 580
            lsngTempY = mf_PrY + 921
            lcolGfx.DrawString(lstrTempStr1, moPrFont, moPrBrush, lsngTempX, lsngTempY)
        End If

        lcolGfx = Nothing   'set to nothing to free up resources
        ' Disposes, through the property, the last font assigned in this method.
        lfntCourier10 = Nothing
        lcolPenCorner.Dispose()
        lbrsBlack.Dispose()
        lcolPen.Dispose()
        ' The 2-unit pen is disposed along with the others.
        lcolPenBlackDot.Dispose()
    End Sub

    ''' <summary>
    ''' Strips hyphens and spaces and appends one check digit to a 7-digit UI registration number.
    ''' Any ID that is not exactly 7 characters, or not numeric, is returned stripped and unchanged.
    ''' The caller then prints it as-is.
    ''' </summary>
    Private Function Format_MN_Unemployment_ID(ByVal astrID As String) As String
        'initialize the variables
        Dim lstrID As String = astrID.Replace("-", "")
        ' Spaces are removed too, so "12 34567" and "12-34567" both reduce to "1234567".
        lstrID = lstrID.Replace(" ", "")

        'error check
        If lstrID.Length <> 7 Then Return lstrID
        ' The length is checked first, so the Substring calls below always have 7 characters to
        ' index.
        If IsNumeric(lstrID) = False Then Return lstrID

        ' Holds the weighted sum first, then the check digit.
        Dim lintCounter As Integer

        'create the checksum
        lintCounter = CInt(lstrID.Substring(0, 1)) + CInt(lstrID.Substring(2, 1)) + _
                CInt(lstrID.Substring(4, 1)) + CInt(lstrID.Substring(6, 1))
        ' Digits in the even positions (0, 2, 4, 6) are doubled before the odd positions are
        ' added. This weight of 2 differs from the weight of 3 used for the barcode form codes.
        ' Worked example: for "1234567", 1+3+5+7 = 16, and ×2 gives 32.
        lintCounter = lintCounter * 2
        ' Adds the digits in odd positions at weight 1.
        lintCounter = lintCounter + CInt(lstrID.Substring(1, 1)) + CInt(lstrID.Substring(3, 1)) + _
                    CInt(lstrID.Substring(5, 1))
        ' Unlike the barcode code, this takes the plain remainder, so the check digit can be 0.
        ' Continuing the example: 32 + 2 + 4 + 6 = 44, and 44 mod 10 = 4.
        lintCounter = lintCounter Mod 10

        'build the final ID and return
        lstrID = lstrID & CType(lintCounter, String)
        ' A valid input always returns 8 characters, e.g. "12-34567" becomes "12345674". The
        ' header code tests Length = 8 to decide whether the last character is a check digit to be
        ' set apart.
        Return lstrID
    End Function
    ''' <summary>
    ''' Strips hyphens and spaces and appends one check digit to a 9- or 11-character withholding
    ''' ID. Any other length is returned stripped but otherwise unchanged. Letters are allowed in
    ''' the ID and take part in the checksum.
    ''' </summary>
    Private Function Format_MN_Withholding_ID(ByVal astrID As String) As String
        'initialize the variables
        Dim lstrID As String = astrID.Replace("-", "")
        ' Hyphens and spaces are both removed before the length test, so separators never count
        ' towards the 9 or 11 characters.
        lstrID = lstrID.Replace(" ", "")
        ' The padded work copy is used only to compute the checksum. The returned ID is built from
        ' lstrID, so the two "00" pad characters never appear in the output.
        Dim lstrwkID As String = lstrID         'work copy used for iterating each character through a loop
        ' Holds one character of the work copy in each loop pass.
        Dim lstrChar As String
        Dim lintCounter As Integer

        'fix 9-digit to be 11-digits
        If lstrID.Length = 9 Then lstrwkID = lstrID & "00"

        'error check
        If lstrwkID.Length <> 11 Then Return lstrID

        'create the checksum
        lintCounter = 0
        ' Each of the 11 characters is weighted by its 1-based position. A digit adds value ×
        ' position, so a "7" in the fourth place adds 28. Letters add their table value ×
        ' position.
        For llngCount As Integer = 0 To 10
            ' The zero padding adds nothing to the sum, so a 9-character ID gets the same total as
            ' its nine characters alone. The padding lets one 11-position loop handle both
            ' lengths.
            lstrChar = lstrwkID.Substring(llngCount, 1)
            ' IsNumeric is tested on one character at a time here, so only single digits take this
            ' branch.
            If IsNumeric(lstrChar) Then
                ' For example, a "5" in position 2 adds 10.
                lintCounter += CInt(lstrChar) * (llngCount + 1)
            ElseIf lstrChar = " " Then
                lintCounter += 0
            Else
                ' Only uppercase A to Z are weighted, as 10 to 35. A lowercase letter or any other
                ' symbol falls to Case Else and adds nothing. An "A" in the third place adds 10 ×
                ' 3 = 30.
                Select Case lstrChar
                    ' Letters map to values from 10 for A up to 35 for Z, and each value is
                    ' multiplied by the 1-based position.
                    Case "A"
                        lintCounter += (10 * (llngCount + 1))
                    Case "B"
                        lintCounter += (11 * (llngCount + 1))
                    Case "C"
                        lintCounter += (12 * (llngCount + 1))
                    Case "D"
                        lintCounter += (13 * (llngCount + 1))
                    Case "E"
                        lintCounter += (14 * (llngCount + 1))
                    Case "F"
                        lintCounter += (15 * (llngCount + 1))
                    Case "G"
                        lintCounter += (16 * (llngCount + 1))
                    Case "H"
                        lintCounter += (17 * (llngCount + 1))
                    Case "I"
                        lintCounter += (18 * (llngCount + 1))
                    Case "J"
                        lintCounter += (19 * (llngCount + 1))
                    Case "K"
                        lintCounter += (20 * (llngCount + 1))
                    Case "L"
                        lintCounter += (21 * (llngCount + 1))
                    Case "M"
                        lintCounter += (22 * (llngCount + 1))
                    Case "N"
                        lintCounter += (23 * (llngCount + 1))
                    Case "O"
                        lintCounter += (24 * (llngCount + 1))
                    Case "P"
                        lintCounter += (25 * (llngCount + 1))
                    Case "Q"
                        lintCounter += (26 * (llngCount + 1))
                    Case "R"
                        lintCounter += (27 * (llngCount + 1))
                    Case "S"
                        lintCounter += (28 * (llngCount + 1))
                    Case "T"
                        lintCounter += (29 * (llngCount + 1))
                    Case "U"
                        lintCounter += (30 * (llngCount + 1))
                    Case "V"
                        lintCounter += (31 * (llngCount + 1))
                    Case "W"
                        lintCounter += (32 * (llngCount + 1))
                    Case "X"
                        lintCounter += (33 * (llngCount + 1))
                    Case "Y"
                        lintCounter += (34 * (llngCount + 1))
                    Case "Z"
                        ' The largest possible sum is 35 × (1 + 2 + … + 11) = 35 × 66 = 2310, well
                        ' within Integer range.
                        lintCounter += (35 * (llngCount + 1))
                    Case Else
                        lintCounter += 0
                End Select
            End If
        Next
        ' The check value is 9 minus the remainder mod 9, so it is always 1 to 9 and never 0. A
        ' remainder of 0 gives 9. Worked example: "123456789" is padded to "12345678900". Its
        ' weighted sum is 1×1 + 2×2 + … + 9×9 + 0 + 0 = 285. 285 mod 9 = 6, so the check digit is
        ' 9 − 6 = 3.
        lintCounter = 9 - (lintCounter Mod 9)

        'build the final ID and return
        lstrID = lstrID & CType(lintCounter, String)
        ' The check digit goes on the unpadded stripped ID, so a 9-character input returns 10
        ' characters (e.g. "1234567893") and an 11-character input returns 12. The callers' Length
        ' = 10 and Length = 12 branches depend on exactly these two results. Any other length
        ' comes back unchanged, with no check digit.
        Return lstrID
    End Function

End Class
