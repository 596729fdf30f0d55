' Draws a magnetic media transmittal form onto PrArgs.Graphics with System.Drawing. Print looks up
' the //PageN node for the current page and hands it to Print_Page. Print_Page first draws the
' fixed titles, boxes, labels and blank lines, then overlays values read from the XmitFormData
' element of RpXML, two fixed X marks, and the account numbers listed under the page node. The
' remitter fields come from the same XmitFormData element whatever the page, while the accounts
' come from the page node, so each page repeats the header with its own account list.
Imports System.Drawing

Public Class cPlMM_NC_XmitForm : Inherits cPrBase

    Public Sub New(ByVal au_PrArgs As PrArgsType)
        PrArgs = au_PrArgs
        Initialize()
    End Sub

    ''' <summary>
    ''' Parse RpXML. Read and process tags
    ''' </summary>
    Public Sub Print()
        Dim lo_PageNode As System.Xml.XmlNode
        ' Page 3 queries //Page3, which matches the first Page3 element anywhere in RpXML.
        ' Print_Page calls SelectNodes on this node, so it must not be Nothing.
        lo_PageNode = PrArgs.RpXML.SelectSingleNode("//Page" & PrArgs.Page)
        Print_Page(lo_PageNode)
    End Sub

    Public Sub Print_Page(ByVal ae_PageNode As Xml.XmlNode)

        ' YstartOffset lifts the two titles and every filled-in value 17 units. For example, the
        ' remitter number is drawn at Y 105 - 17 = 88, just above the blank line drawn at Y 105.
        Dim YstartOffset As Single = 17
        Dim X As Single
        Dim Y As Single
        Dim Xstart As Single
        Dim Ystart As Single
        Dim Xorig As Single
        Dim Yorig As Single

        ' When the form is not displayed, X and Xstart start at -25, so the blank form and its
        ' data shift left together; when displayed, both stay at 0.
        If PrArgs.IsDisplayed Then
            Y = 0
            Ystart = 0
        Else
            X = X - 25
            Xstart = Xstart - 25
        End If
        ' Resetting Y and Ystart here makes the vertical origin 0 on both paths, so only the
        ' horizontal shift depends on IsDisplayed.
        Y = 0
        Ystart = 0
        ' The pen, brush and fonts made here are disposed at the end of the method. The bold font
        ' is replaced several times, and each old instance is disposed just before its replacement
        ' is created.
        Dim Pen1 As New Pen(Color.Black)
        Dim Solid1 As Brush = New SolidBrush(Color.Black)
        Dim FontSize10Black As New Font("Times New Roman", 10, FontStyle.Regular)
        Dim FontSize10BlackBold As Font
        Dim AccountNode As System.Xml.XmlNode
        Dim PageData As String


        With PrArgs.Graphics
            FontSize10BlackBold = New Font("Times New Roman", 10, FontStyle.Bold)
            ' The titles subtract the offset but the boxes and labels below do not; for example,
            ' the first title lands at (215, 9) when displayed.
            Xorig = X + 215 : Yorig = Y + 026 - YstartOffset
            .DrawString("EMPLOYMENT SECURITY COMMISSION OF NORTH CAROLINA", FontSize10BlackBold, Solid1, Xorig, Yorig)
            Xorig = X + 286 : Yorig = Y + 045 - YstartOffset
            .DrawString("MAGNETIC MEDIA TRANSMITTAL FORM", FontSize10BlackBold, Solid1, Xorig, Yorig)
            'REMITTER INFORMATION ===========================================================================
            Xorig = X + 33 : Yorig = Y + 46
            ' Each section is a double border: an outer rectangle and an inner one inset 3 units
            ' on every side, so the inner one is 6 units smaller in each direction (785 x 235
            ' against 779 x 229).
            .DrawRectangle(Pen1, Xorig, Yorig, 785, 235)
            .DrawRectangle(Pen1, Xorig + 3, Yorig + 3, 779, 229)
            Xorig = X + 41 : Yorig = Y + 058
            ' Section headings use a bold underlined font, created after disposing the previous
            ' bold one; the same dispose-then-create pair comes before every later heading.
            FontSize10BlackBold.Dispose()
            FontSize10BlackBold = New Font("Times New Roman", 10, FontStyle.Bold Or FontStyle.Underline)
            .DrawString("REMITTER INFORMATION:", FontSize10BlackBold, Solid1, Xorig, Yorig)
            '-----------------------------------------------------------------------------------------------
            Xorig = X + 041 : Yorig = Y + 086
            .DrawString("REMITTER NUMBER:", FontSize10Black, Solid1, Xorig, Yorig)
            Xorig = X + 240 : Yorig = Y + 105
            .DrawLine(Pen1, Xorig, Yorig, Xorig + 185, Yorig)
            Xorig = X + 538 : Yorig = Y + 086
            .DrawString("QUARTER/YEAR:", FontSize10Black, Solid1, Xorig, Yorig)
            Xorig = X + 680 : Yorig = Y + 105
            .DrawLine(Pen1, Xorig, Yorig, Xorig + 110, Yorig)
            '-----------------------------------------------------------------------------------------------
            Xorig = X + 041 : Yorig = Y + 115
            .DrawString("REMITTER NAME:", FontSize10Black, Solid1, Xorig, Yorig)
            Xorig = X + 240 : Yorig = Y + 134
            .DrawLine(Pen1, Xorig, Yorig, Xorig + 550, Yorig)
            '-----------------------------------------------------------------------------------------------
            Xorig = X + 041 : Yorig = Y + 144
            .DrawString("STREET ADDRESS:", FontSize10Black, Solid1, Xorig, Yorig)
            Xorig = X + 240 : Yorig = Y + 163
            .DrawLine(Pen1, Xorig, Yorig, Xorig + 550, Yorig)
            '-----------------------------------------------------------------------------------------------
            Xorig = X + 041 : Yorig = Y + 173
            .DrawString("CITY, STATE, ZIP CODE:", FontSize10Black, Solid1, Xorig, Yorig)
            Xorig = X + 240 : Yorig = Y + 192
            .DrawLine(Pen1, Xorig, Yorig, Xorig + 550, Yorig)
            '-----------------------------------------------------------------------------------------------
            Xorig = X + 041 : Yorig = Y + 202
            .DrawString("CONTACT PERSON:", FontSize10Black, Solid1, Xorig, Yorig)
            Xorig = X + 240 : Yorig = Y + 221
            .DrawLine(Pen1, Xorig, Yorig, Xorig + 550, Yorig)
            '-----------------------------------------------------------------------------------------------
            Xorig = X + 041 : Yorig = Y + 233
            .DrawString("TELEPHONE NUMBER:", FontSize10Black, Solid1, Xorig, Yorig)
            Xorig = X + 240 : Yorig = Y + 250
            .DrawLine(Pen1, Xorig, Yorig, Xorig + 275, Yorig)
            Xorig = X + 575 : Yorig = Y + 233
            .DrawString("EXTENSION:", FontSize10Black, Solid1, Xorig, Yorig)
            Xorig = X + 665 : Yorig = Y + 250
            .DrawLine(Pen1, Xorig, Yorig, Xorig + 124, Yorig)
            '================================================================================================
            Xorig = X + 142 : Yorig = Y + 261
            ' Checkboxes are plain "(  )" text; only the ones that get an X drawn later appear
            ' marked.
            .DrawString("(  ) CHANGE IN ANY OF THE ABOVE", FontSize10Black, Solid1, Xorig, Yorig)
            Xorig = X + 497 : Yorig = Y + 261
            .DrawString("(  ) RETURNING CORRECTED MEDIA", FontSize10Black, Solid1, Xorig, Yorig)
            'RECORD LAYOUT ===========================================================================
            Xorig = X + 033 : Yorig = Y + 297
            .DrawRectangle(Pen1, Xorig, Yorig, 785, 50)
            .DrawRectangle(Pen1, Xorig + 3, Yorig + 3, 779, 44)
            Xorig = X + 041 : Yorig = Y + 310
            FontSize10BlackBold.Dispose()
            FontSize10BlackBold = New Font("Times New Roman", 10, FontStyle.Bold Or FontStyle.Underline)
            .DrawString("RECORD LAYOUT:", FontSize10BlackBold, Solid1, Xorig, Yorig)
            Xorig = X + 220 : Yorig = Y + 310
            .DrawString("(  ) ESC", FontSize10Black, Solid1, Xorig, Yorig)
            Xorig = X + 328 : Yorig = Y + 310
            .DrawString("(  ) FEDERAL", FontSize10Black, Solid1, Xorig, Yorig)
            Xorig = X + 456 : Yorig = Y + 310
            .DrawString("(  ) ICESA", FontSize10Black, Solid1, Xorig, Yorig)
            'TAPES ===========================================================================
            Xorig = X + 033 : Yorig = Y + 367
            .DrawRectangle(Pen1, Xorig, Yorig, 785, 45)
            .DrawRectangle(Pen1, Xorig + 3, Yorig + 3, 779, 39)
            Xorig = X + 041 : Yorig = Y + 375
            FontSize10BlackBold.Dispose()
            FontSize10BlackBold = New Font("Times New Roman", 10, FontStyle.Bold Or FontStyle.Underline)
            .DrawString("TAPES:", FontSize10BlackBold, Solid1, Xorig, Yorig)
            Xorig = X + 105 : Yorig = Y + 375
            .DrawString("Output format", FontSize10Black, Solid1, Xorig, Yorig)
            Xorig = X + 212 : Yorig = Y + 375
            .DrawString("(  ) ASCII", FontSize10Black, Solid1, Xorig, Yorig)
            Xorig = X + 325 : Yorig = Y + 375
            .DrawString("(  ) EBCDIC", FontSize10Black, Solid1, Xorig, Yorig)
            '===================================================================================================
            Xorig = X + 033 : Yorig = Y + 427
            .DrawRectangle(Pen1, Xorig, Yorig, 785, 50)
            .DrawRectangle(Pen1, Xorig + 3, Yorig + 3, 779, 44)
            Xorig = X + 041 : Yorig = Y + 439
            FontSize10BlackBold.Dispose()
            FontSize10BlackBold = New Font("Times New Roman", 10, FontStyle.Bold Or FontStyle.Underline)
            .DrawString("NCUI 101 RECORDS:", FontSize10BlackBold, Solid1, Xorig, Yorig)
            Xorig = X + 217 : Yorig = Y + 439
            .DrawString("(  ) YES", FontSize10Black, Solid1, Xorig, Yorig)
            Xorig = X + 325 : Yorig = Y + 439
            .DrawString("(  ) NO", FontSize10Black, Solid1, Xorig, Yorig)
            'Account Number(s) Box ===============================================================================
            Xorig = X + 033 : Yorig = Y + 492
            ' The account box runs from Y 492 to 984, so the account loop's wrap point at Y 950
            ' lies inside it.
            .DrawRectangle(Pen1, Xorig, Yorig, 785, 492)
            .DrawRectangle(Pen1, Xorig + 3, Yorig + 3, 779, 486)
            '------------------------------------------------------------------------------------------------------
            Xorig = X + 041 : Yorig = Y + 495
            FontSize10BlackBold.Dispose()
            ' The instruction line uses plain bold without underline, so the font is rebuilt once
            ' more.
            FontSize10BlackBold = New Font("Times New Roman", 10, FontStyle.Bold)
            .DrawString("List the account number for all employers included on the tape(s) and/or diskette(s) using additional sheet(s) if needed.", FontSize10BlackBold, Solid1, Xorig, Yorig)
            '------------------------------------------------------------------------------------------------------
            Xorig = X + 041 : Yorig = Y + 528
            ' Three column headings sit at X 41, 312 and 575.
            .DrawString("EMPLOYER ACCOUNT NUMBER", FontSize10Black, Solid1, Xorig, Yorig)
            Xorig = X + 312 : Yorig = Y + 528
            .DrawString("EMPLOYER ACCOUNT NUMBER", FontSize10Black, Solid1, Xorig, Yorig)
            Xorig = X + 575 : Yorig = Y + 528
            .DrawString("EMPLOYER ACCOUNT NUMBER", FontSize10Black, Solid1, Xorig, Yorig)
            'Account Number(s) Box ===============================================================================


            FontSize10Black.Dispose()
            ' From here on every filled-in value is drawn in Arial 10, while the labels above use
            ' Times New Roman.
            FontSize10Black = New Font("Arial", 10, FontStyle.Regular)
            ' Values are placed from Xstart and Ystart, which equal X and Y here. The remitter
            ' number starts 30 units right of its line, at (270, 88) when displayed.
            Xorig = Xstart + 270 : Yorig = Ystart + 105 - YstartOffset
            ' SelectSingleNode returns Nothing for an absent element, and reading InnerText then
            ' throws, so each XmitFormData child read below must exist.
            PageData = PrArgs.RpXML.SelectSingleNode("//XmitFormData/RemitterNumber").InnerText
            .DrawString(PageData, FontSize10Black, Solid1, Xorig, Yorig)

            Xorig = Xstart + 705 : Yorig = Ystart + 105 - YstartOffset
            ' Quarter and Year are joined with a spaced slash, so "3" and "19" print as "3 / 19".
            PageData = PrArgs.RpXML.SelectSingleNode("//XmitFormData/Quarter").InnerText & " / " & PrArgs.RpXML.SelectSingleNode("//XmitFormData/Year").InnerText
            .DrawString(PageData, FontSize10Black, Solid1, Xorig, Yorig)
            Xorig = Xstart + 270 : Yorig = Ystart + 134 - YstartOffset
            PageData = PrArgs.RpXML.SelectSingleNode("//XmitFormData/SubmitterName").InnerText
            .DrawString(PageData, FontSize10Black, Solid1, Xorig, Yorig)
            Xorig = Xstart + 270 : Yorig = Ystart + 163 - YstartOffset
            PageData = PrArgs.RpXML.SelectSingleNode("//XmitFormData/Address").InnerText
            .DrawString(PageData, FontSize10Black, Solid1, Xorig, Yorig)
            Xorig = Xstart + 270 : Yorig = Ystart + 192 - YstartOffset
            PageData = PrArgs.RpXML.SelectSingleNode("//XmitFormData/CityStateZip").InnerText
            .DrawString(PageData, FontSize10Black, Solid1, Xorig, Yorig)
            Xorig = Xstart + 270 : Yorig = Ystart + 221 - YstartOffset
            PageData = PrArgs.RpXML.SelectSingleNode("//XmitFormData/Contact").InnerText
            .DrawString(PageData, FontSize10Black, Solid1, Xorig, Yorig)
            Xorig = Xstart + 270 : Yorig = Ystart + 250 - YstartOffset
            PageData = PrArgs.RpXML.SelectSingleNode("//XmitFormData/Telephone").InnerText
            .DrawString(PageData, FontSize10Black, Solid1, Xorig, Yorig)
            Xorig = Xstart + 690 : Yorig = Ystart + 250 - YstartOffset
            PageData = PrArgs.RpXML.SelectSingleNode("//XmitFormData/Extension").InnerText
            .DrawString(PageData, FontSize10Black, Solid1, Xorig, Yorig)

            'RECORD LAYOUT
            Xorig = Xstart + 460 : Yorig = Ystart + 327 - YstartOffset
            ' This X lands at (460, 310), inside the "(  ) ICESA" checkbox at (456, 310), whatever
            ' the data.
            .DrawString("X", FontSize10Black, Solid1, Xorig, Yorig)
            'NCUI 101 RECORDS:
            Xorig = Xstart + 221 : Yorig = Ystart + 456 - YstartOffset
            ' This X lands at (221, 439), inside the "(  ) YES" checkbox at (217, 439); the TAPES
            ' choices are left unmarked.
            .DrawString("X", FontSize10Black, Solid1, Xorig, Yorig)
            'TAPES:
            'No X
            'ACCOUNT NUMBERS
            Dim StartMargin As Single = 550
            ' Accounts start at Y 550, below the column headings at 528, and at X 60.
            Dim DefY As Single = Ystart + StartMargin
            Xorig = Xstart + 060 : Yorig = DefY
            Dim FontHeight As Single
            Dim sLetter As System.Drawing.SizeF
            ' Line spacing is the measured height of one "X" in the Arial font, so each account
            ' sits one text line below the previous one.
            sLetter = .MeasureString("X", FontSize10Black)
            FontHeight = sLetter.Height
            ' Only Account elements under this page's AccountList are drawn; when there are none,
            ' nothing is drawn here.
            For Each AccountNode In ae_PageNode.SelectNodes("AccountList/Account")
                PageData = AccountNode.InnerText
                .DrawString(PageData, FontSize10Black, Solid1, Xorig, Yorig)
                Yorig = Yorig + FontHeight
                ' The test checks the next position, not the one just drawn. With a 15-unit
                ' height, the 27th account is drawn at 940 and pushes Yorig to 955, so the 28th
                ' restarts at Y 550, 135 units to the right.
                If Yorig > Ystart + 950 Then
                    Yorig = DefY
                    Xorig = Xorig + 135
                End If
            Next
        End With
        ' These release the Arial font and the last bold font; earlier fonts were disposed as they
        ' were replaced.
        FontSize10Black.Dispose()
        FontSize10BlackBold.Dispose()
        Solid1.Dispose()
        Pen1.Dispose()


    End Sub

End Class
