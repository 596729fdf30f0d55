' Draws the check page selected by PrArgs.Page onto PrArgs.Graphics, using the layout in
' PrArgs.RpXML and the values on that page's //Checks/Check node. The constructor reads the Style
' node, five fonts and, when IsMICR is set, the MICR account settings once. Print is then called
' for each page with the next check number. It walks every Style/Block and each Element inside it,
' drawing text, labels, rules or a signature image by element code, and hands stub sections and
' message blocks to the private Pr* helpers. For a remote page that is really printed, Print
' writes the used number and an RmPrinted flag back into the NmXML document, which callers read
' through the NmXML property.
Imports System.Drawing.Printing
Imports System.Math
Imports System.Xml

''' <summary>
''' PrArgs is not declared in this class, so it comes from cPrBase. It carries RpXML, Graphics,
''' Page, the IsRemote and IsDisplayed flags and the data offsets, and the constructor must assign
''' it before any XML lookup.
''' </summary>
Public Class cPrCK_Check
    Inherits cPrBase

    ''' <summary>
    ''' The first Style element found anywhere in RpXML. Its Block children drive the main loop in
    ''' Print, and its IsMICR attribute is read once in the constructor.
    ''' </summary>
    Dim m_XN_Style As XmlNode
    ''' <summary>
    ''' Read once through CBool, so the attribute text must be a Boolean or numeric string. When it
    ''' is false the MICR font and account fields below stay unset, Print skips all MICR drawing,
    ''' and it also skips the placeholder captions, which sit in the same branch.
    ''' </summary>
    Dim m_IsMICR As Boolean
    ''' <summary>
    ''' Font for variable data, right-aligned numbers, the label/value rows and every stub table.
    ''' Its height is the row pitch in all Pr* helpers, so changing its size changes how many table
    ''' rows fit in a block.
    ''' </summary>
    Dim m_Font_PrData As Font
    ''' <summary>
    ''' Font for the company name. Its height also spaces the first row under the company and bank
    ''' names in the centered blocks.
    ''' </summary>
    Dim m_Font_CoNm As Font
    ''' <summary>
    ''' Company address font. It is also used for the FEIN, the Family "5" alignment instructions,
    ''' the block placeholder captions and the remote display page tag.
    ''' </summary>
    Dim m_Font_CoAd As Font
    ''' <summary>
    ''' Font for the bank name, bank address lines and ABA fraction in element 100.
    ''' </summary>
    Dim m_Font_BkAd As Font
    ''' <summary>
    ''' Font for the fixed captions such as "Dollars", "Memo", "Date", "Amount", "$" and "Check
    ''' No.".
    ''' </summary>
    Dim m_Font_Lbls As Font
    ''' <summary>
    ''' Solid pen for block outlines, underlines, table heading rules and the MICR registration
    ''' marks.
    ''' </summary>
    Dim m_Pen_Check As Pen
    ''' <summary>
    ''' Dotted pen, used only in display mode to draw the separator line at the top of each slot
    ''' after the first.
    ''' </summary>
    Dim m_Pen_Guide As Pen
    ''' <summary>
    ''' Brush for all printed text except the remote page tag.
    ''' </summary>
    Dim m_Brush_Black As Brush
    ''' <summary>
    ''' Light fill drawn inside check-body blocks in display mode only, so it never reaches paper.
    ''' </summary>
    Dim m_Brush_Guide As Brush
    ''' <summary>
    ''' Set only when m_IsMICR is true, at 12 points bold. Its characters are placed on a fixed
    ''' 12.5-unit grid rather than by measured width.
    ''' </summary>
    Dim m_MICRfont As Font
    ''' <summary>
    ''' Bank routing text from //MICR/BankACH with a "&lt;" added at each end. Print draws it one
    ''' character per 12.5-unit cell.
    ''' </summary>
    Dim m_BankAccount As String
    ''' <summary>
    ''' Account text from //MICR/Account. It is the start of the on-us field, to which the check
    ''' number may be joined.
    ''' </summary>
    Dim m_CheckingAccount As String
    ''' <summary>
    ''' Option 0 prints the padded check number in its own field left of the bank field. Option 1
    ''' puts the number before the account in the on-us field and option 2 puts it after. With any
    ''' other value the on-us field holds the account alone and no number is printed in MICR.
    ''' </summary>
    Dim m_CheckNumberOption As Integer
    ''' <summary>
    ''' Shifts the on-us field: it starts (32 - m_OnUsPosition) cells to the right of MICR_PrX_Left.
    ''' Each increase of 1 moves the field 12.5 units left.
    ''' </summary>
    Dim m_OnUsPosition As Integer
    Dim m_NmXML As XmlDocument

    ''' <summary>
    ''' Reads every setting Print needs from RpXML. A missing node or attribute ends in a
    ''' NullReferenceException, and a non-numeric size, style or MICR option ends in a cast
    ''' exception, so the report XML must be complete before construction.
    ''' </summary>
    Public Sub New(ByVal au_PrArgs As cPrBase.PrArgsType, ByVal ao_NmXML As XmlDocument)
        MyBase.New()

        ' Assigned first because every lookup below reads PrArgs.RpXML.
        PrArgs = au_PrArgs

        m_NmXML = ao_NmXML

        ' The // search returns the first Style element in document order. Any later Style
        ' elements are ignored.
        m_XN_Style = PrArgs.RpXML.SelectSingleNode("//Style")
        m_IsMICR = CBool(m_XN_Style.Attributes("IsMICR").Value)

        m_Pen_Check = New Pen(Color.Black)
        m_Pen_Guide = New Pen(Color.Black)
        ' Only the guide pen is dotted. Outlines and underlines use the solid m_Pen_Check.
        m_Pen_Guide.DashStyle = Drawing2D.DashStyle.Dot

        m_Brush_Black = New SolidBrush(Color.Black)
        m_Brush_Guide = New SolidBrush(Color.AliceBlue)

        With PrArgs.RpXML

            Dim i_Name As String
            Dim i_Size As Single
            Dim i_Style As FontStyle

            ' Each of the five fonts reads Name, Size and Style from its own child of //Fonts.
            ' Style is an integer cast to the FontStyle flags, so 0 is regular, 1 bold and 3 bold
            ' italic.
            i_Name = .SelectSingleNode("//Fonts/FontData/Name").InnerText
            i_Size = CSng(.SelectSingleNode("//Fonts/FontData/Size").InnerText)
            i_Style = CType(CInt(.SelectSingleNode("//Fonts/FontData/Style").InnerText), FontStyle)
            ' If the named font is not installed, GDI+ substitutes a default family rather than
            ' failing. Layout widths measured later then follow the substitute.
            m_Font_PrData = New Font(i_Name, i_Size, i_Style)

            i_Name = .SelectSingleNode("//Fonts/FontCoNm/Name").InnerText
            i_Size = CSng(.SelectSingleNode("//Fonts/FontCoNm/Size").InnerText)
            i_Style = CType(CInt(.SelectSingleNode("//Fonts/FontCoNm/Style").InnerText), FontStyle)
            m_Font_CoNm = New Font(i_Name, i_Size, i_Style)

            i_Name = .SelectSingleNode("//Fonts/FontCoAd/Name").InnerText
            i_Size = CSng(.SelectSingleNode("//Fonts/FontCoAd/Size").InnerText)
            i_Style = CType(CInt(.SelectSingleNode("//Fonts/FontCoAd/Style").InnerText), FontStyle)
            m_Font_CoAd = New Font(i_Name, i_Size, i_Style)

            i_Name = .SelectSingleNode("//Fonts/FontBkAd/Name").InnerText
            i_Size = CSng(.SelectSingleNode("//Fonts/FontBkAd/Size").InnerText)
            i_Style = CType(CInt(.SelectSingleNode("//Fonts/FontBkAd/Style").InnerText), FontStyle)
            m_Font_BkAd = New Font(i_Name, i_Size, i_Style)

            i_Name = .SelectSingleNode("//Fonts/FontLbls/Name").InnerText
            i_Size = CSng(.SelectSingleNode("//Fonts/FontLbls/Size").InnerText)
            i_Style = CType(CInt(.SelectSingleNode("//Fonts/FontLbls/Style").InnerText), FontStyle)
            m_Font_Lbls = New Font(i_Name, i_Size, i_Style)

            ' MICR settings are read only for MICR layouts, so a non-MICR report need not contain
            ' a //MICR node for these values.
            If m_IsMICR Then
                ' Print spaces this font by MICR_FontSize (12.5), not by the 12-point size given
                ' here.
                m_MICRfont = New Font("RenbeTix MICR", 12, FontStyle.Bold)
                ' The bank text is framed by "<" on both sides before Print lays it out cell by
                ' cell. A 9-digit value therefore becomes 11 characters.
                m_BankAccount = "<" & .SelectSingleNode("//MICR/BankACH").InnerText & "<"
                m_CheckingAccount = .SelectSingleNode("//MICR/Account").InnerText
                ' CInt accepts numeric text only. An empty or missing option node throws here, not
                ' later in Print.
                m_CheckNumberOption = CInt(.SelectSingleNode("//MICR/CheckNumberOption").InnerText)
                m_OnUsPosition = CInt(.SelectSingleNode("//MICR/OnUsPosition").InnerText)
            End If

        End With

    End Sub

    ''' <summary>
    ''' Draws one page with ai_NextNumber as its check number. RpXML must hold a //Checks/Check node
    ''' whose Page attribute equals PrArgs.Page, with Number and Family attributes and every Data_n
    ''' child that the page's elements ask for. Drawing follows block order, then element order
    ''' within each block.
    ''' </summary>
    Public Sub Print(ByVal ai_NextNumber As Integer)

        Dim i_Left As Single  ' left margin
        Dim i_Top As Single ' top margin
        Dim i_Row As Integer
        Dim XN_Check As XmlNode
        Dim XN_Element As XmlNode
        Dim i_PrintLeft As Single ' left margin
        Dim i_PrintTop As Single  ' top margin
        Dim i_TheNumber As String       ' the check number
        Dim i As Integer   ' counter
        Dim s_Data As String      ' text
        Dim i_Name As String
        Dim i_DisplayNumber As String       ' the number to printed or displayed

        Dim cr_PrAddress As cPrAddress

        Dim x As Single
        Dim y As Single
        Dim w As Single
        Dim h As Single

        Dim c As String

        Dim XN_Data_Node As XmlNode

        ' Used only for the light gray page tag on remote pages shown on screen. It is disposed at
        ' the end of Print.
        Dim br_BackColor As Brush = New SolidBrush(Color.LightGray)

        Dim XN_Node As XmlNode

        With PrArgs
            Dim XN_Page As XmlNode
            ' The page number goes straight into the XPath predicate. If no node matches, XN_Page
            ' is Nothing and the next attribute read throws.
            XN_Page = .RpXML.SelectSingleNode("//Checks/Check[@Page=" & CStr(.Page) & "]")

            ' Text form of the next number. It is the printed check number and the digits used in
            ' the MICR line, whatever Number says in the file.
            i_TheNumber = CStr(ai_NextNumber)

            Dim i_NumberFromFile As String
            ' Number is the value stored for the page. It is only shown on screen, never printed.
            i_NumberFromFile = XN_Page.Attributes("Number").Value
            ' The stored values -1 and -2 are shown as the words None and EFTPS. Any other value
            ' is shown as stored.
            If i_NumberFromFile = "-1" Then i_NumberFromFile = "None"
            If i_NumberFromFile = "-2" Then i_NumberFromFile = "EFTPS"

            ' Display text pairs the stored value with the number about to be used. For example, a
            ' stored -1 and a next number of 1042 give "None [1042]".
            i_DisplayNumber = i_NumberFromFile & " [" & ai_NextNumber & "]"

            ' Remote pages show only the next number, so the same example shows "1042".
            If .IsRemote Then
                i_DisplayNumber = CStr(ai_NextNumber)
            End If

            ' Only a remote page that is actually printed records the used number and sets
            ' RmPrinted to "True" in m_NmXML, so showing a remote page on screen leaves that
            ' document unchanged. Both attributes must already exist on the node or the assignment
            ' throws.
            If .IsRemote = True AndAlso .IsDisplayed = False Then
                m_NmXML.SelectSingleNode("//Checks/Check[@Page=" & CStr(.Page) & "]").Attributes("Number").Value = i_TheNumber
                m_NmXML.SelectSingleNode("//Checks/Check[@Page=" & CStr(.Page) & "]").Attributes("RmPrinted").Value = "True"
            End If

            With .Graphics


                ' On a remote page shown on screen, a light gray "Page: n" tag is drawn 5 units
                ' from the top. It is right-aligned so that it ends at x 825.
                If PrArgs.IsRemote = True AndAlso PrArgs.IsDisplayed = True Then
                    Dim s_Text As String
                    s_Text = "Page: " & CStr(PrArgs.Page)
                    Dim xx As Single
                    Dim yy As Single
                    xx = 825 - .MeasureString(s_Text, m_Font_CoAd).Width
                    yy = 5
                    .DrawString(s_Text, m_Font_CoAd, br_BackColor, xx, yy)
                End If

                Dim i_ColX2 As Single ' left margin of second column

                ' Value-column offset for the label/value elements 1002 to 1074. It is the width
                ' of "Social Security:" in the data font plus 5, so every value starts at the same
                ' x whatever its caption.
                i_ColX2 = .MeasureString("Social Security:", m_Font_PrData).Width + 5

                ' Blocks are drawn in document order and their elements after the block's own
                ' guides and MICR line. Later drawing lands on top of earlier drawing.
                For Each XN_Check In m_XN_Style.SelectNodes("Block")
                    'are we displaying??? "V"
                    i_Left = CSng(XN_Check.Attributes("BaseLeft").Value) + PrArgs.OffsetX_Data
                    ' Block origin is BaseLeft plus OffsetX_Data, and SlotTop plus BaseTop plus
                    ' OffsetY_Data. For example, BaseLeft 50, SlotTop 350, BaseTop 10 and offsets
                    ' 3 and -2 give (53, 358) on screen and (28, 333) when printed.
                    i_Top = CSng(XN_Check.Attributes("SlotTop").Value) + CSng(XN_Check.Attributes("BaseTop").Value) + PrArgs.OffsetY_Data
                    'create to show where and how big the block is always "V"
                    If PrArgs.IsDisplayed Then
                        ' Print slot dotted line for every slot but the first
                        If XN_Check.Attributes("Slot").Value <> "0" Then
                            ' Slot "0" gets no separator. Every other slot gets a dotted line
                            ' across x 0 to 850 at its SlotTop, placed without the data offsets.
                            .DrawLine(m_Pen_Guide, 0, CInt(XN_Check.Attributes("SlotTop").Value), 850, CInt(XN_Check.Attributes("SlotTop").Value))
                        End If

                        ' Type 1 and 7 blocks get an outline, a bottom rule and a fill on screen.
                        ' These are drawn from the raw Base values, so they do not move with the
                        ' data offsets.
                        If XN_Check.Attributes("Type").Value = "1" Or XN_Check.Attributes("Type").Value = "7" Then ' check body
                            ' The rule across the body sits 36 units above the block's bottom
                            ' edge, leaving a strip along the bottom of the outline.
                            .DrawRectangle(m_Pen_Check, CSng(XN_Check.Attributes("BaseLeft").Value), CSng(XN_Check.Attributes("SlotTop").Value) + CSng(XN_Check.Attributes("BaseTop").Value), CSng(XN_Check.Attributes("BaseWidth").Value), CSng(XN_Check.Attributes("BaseHeight").Value))
                            'line across bottom of check body
                            .DrawLine(m_Pen_Check, CSng(XN_Check.Attributes("BaseLeft").Value), CSng(XN_Check.Attributes("SlotTop").Value) + CSng(XN_Check.Attributes("BaseTop").Value) + CSng(XN_Check.Attributes("BaseHeight").Value) - 36, CSng(XN_Check.Attributes("BaseLeft").Value) + CSng(XN_Check.Attributes("BaseWidth").Value), CSng(XN_Check.Attributes("SlotTop").Value) + CSng(XN_Check.Attributes("BaseTop").Value) + CSng(XN_Check.Attributes("BaseHeight").Value) - 36)
                            ' The fill is inset 2 units and is BaseHeight - 40 tall, so it ends 2
                            ' units above the rule. With top 400 and BaseHeight 300, the fill
                            ' spans 402 to 662 and the rule sits at 664.
                            .FillRectangle(m_Brush_Guide, CSng(XN_Check.Attributes("BaseLeft").Value) + 2, CSng(XN_Check.Attributes("SlotTop").Value) + CSng(XN_Check.Attributes("BaseTop").Value) + 2, CSng(XN_Check.Attributes("BaseWidth").Value) - 4, CSng(XN_Check.Attributes("BaseHeight").Value) - 40)
                        End If
                    Else
                        ' In print mode the whole block origin, and with it every element and the
                        ' MICR line, moves 25 units left and up. Displayed and printed positions
                        ' of one layout differ by that amount.
                        i_Left = i_Left - 25
                        i_Top = i_Top - 25

                    End If

                    ' print MICR
                    If m_IsMICR Then 'since necessary everytime so draw "V"
                        ' print MICR at Type 1 and 7 only
                        If XN_Check.Attributes("Type").Value = "1" Or XN_Check.Attributes("Type").Value = "7" _
                        Or XN_Check.Attributes("Type").Value = "10" Then ' check body or signature


                            ' Each character i of a MICR field is drawn at the field start plus i
                            ' * 12.5. Field starts are multiples of this cell from MICR_PrX_Left,
                            ' so fields keep a fixed pitch.
                            Dim MICR_FontSize As Single = 12.5        ' This is the size of the MICR font
                            Dim MICR_PrX_Left As Single    ' This is the X coordinate for the left side of the check.
                            Dim MICR_PrY_Line As Single    ' This is the Y coordinate of the MICR line on the check.

                            ' adjust these two values for each check as it determines where the MICR line will print on the check
                            MICR_PrX_Left = i_Left + CSng(XN_Check.Attributes("BaseRight").Value) - 438 ' offset for 1/2" from right edge
                            ' MICR_PrX_Left is BaseRight - 438 right of the block origin, and the
                            ' MICR row is BaseHeight - 22 below the block top. Type 10 blocks use
                            ' their own Base values, so the line follows whichever block carries
                            ' it.
                            MICR_PrY_Line = i_Top + CSng(XN_Check.Attributes("BaseHeight").Value) - 22 ' offset for 1/4" from bottom edge

                            ' draw the registration marks to measure the MICR line distance from the bottom of the check
                            If XN_Page.Attributes("Family").Value = "5" Then
                                ' Family "5" pages get alignment aids around the MICR line. The
                                ' first is a vertical mark 75 units tall at MICR_PrX_Left + 3,
                                ' rising from 4 units above the MICR row.
                                y = MICR_PrY_Line - 4
                                x = MICR_PrX_Left + 3
                                .DrawLine(m_Pen_Check, x, y, x, y - 75)

                                ' draw the registration marks to measure the MICR line distance from the left side of the check
                                y = MICR_PrY_Line + 11
                                ' The check-number field starts 22 cells (275 units) left of
                                ' MICR_PrX_Left. A 30-unit horizontal mark ends at that start, 11
                                ' units below the MICR row, with a 90-unit vertical mark rising
                                ' from its left end.
                                x = MICR_PrX_Left - (22 * MICR_FontSize)
                                .DrawLine(m_Pen_Check, x - 30, y, x, y)
                                .DrawLine(m_Pen_Check, x - 30, y, x - 30, y - 90)

                                ' draw the registration test information on the check
                                s_Data = "To align the check adjust the up/down and left/right"
                                y = MICR_PrY_Line - 200
                                ' The left instruction lines start 50 units left of the
                                ' check-number field, at MICR_PrX_Left - 325. Each following line
                                ' drops by one address-font height.
                                x = MICR_PrX_Left - (22 * MICR_FontSize) - 50
                                .DrawString(s_Data, m_Font_CoAd, m_Brush_Black, x, y)

                                s_Data = "offsets in 1/100 of an inch increments."
                                y += m_Font_CoAd.GetHeight(PrArgs.Graphics)
                                x = MICR_PrX_Left - (22 * MICR_FontSize) - 50
                                .DrawString(s_Data, m_Font_CoAd, m_Brush_Black, x, y)

                                s_Data = "The bottom of the MICR"
                                ' The second left group starts 150 units above the MICR row, 50
                                ' units below the first group's start, so two lines of the first
                                ' group fit above it.
                                y = MICR_PrY_Line - 150
                                x = MICR_PrX_Left - (22 * MICR_FontSize) - 50
                                .DrawString(s_Data, m_Font_CoAd, m_Brush_Black, x, y)

                                s_Data = "characters should be"
                                y += m_Font_CoAd.GetHeight(PrArgs.Graphics)
                                x = MICR_PrX_Left - (22 * MICR_FontSize) - 50
                                .DrawString(s_Data, m_Font_CoAd, m_Brush_Black, x, y)

                                s_Data = "3/16 of an inch from the"
                                y += m_Font_CoAd.GetHeight(PrArgs.Graphics)
                                x = MICR_PrX_Left - (22 * MICR_FontSize) - 50
                                .DrawString(s_Data, m_Font_CoAd, m_Brush_Black, x, y)

                                s_Data = "bottom edge of the check."
                                y += m_Font_CoAd.GetHeight(PrArgs.Graphics)
                                x = MICR_PrX_Left - (22 * MICR_FontSize) - 50
                                .DrawString(s_Data, m_Font_CoAd, m_Brush_Black, x, y)

                                s_Data = "The right edge of this"
                                y = MICR_PrY_Line - 150
                                ' The right group starts 20 units left of MICR_PrX_Left, on the
                                ' same row as the second left group.
                                x = MICR_PrX_Left - 20
                                .DrawString(s_Data, m_Font_CoAd, m_Brush_Black, x, y)

                                ' A sample "<" in the MICR font is drawn right after the measured
                                ' width of the first caption line, on that line's row.
                                .DrawString("<", m_MICRfont, m_Brush_Black, MICR_PrX_Left - 20 + .MeasureString(s_Data, m_Font_CoAd).Width, y)

                                s_Data = "character should be 4-5/16"
                                y += m_Font_CoAd.GetHeight(PrArgs.Graphics)
                                x = MICR_PrX_Left - 20
                                .DrawString(s_Data, m_Font_CoAd, m_Brush_Black, x, y)

                                s_Data = "inches from the right edge"
                                y += m_Font_CoAd.GetHeight(PrArgs.Graphics)
                                x = MICR_PrX_Left - 20
                                .DrawString(s_Data, m_Font_CoAd, m_Brush_Black, x, y)

                                s_Data = "of the check."
                                y += m_Font_CoAd.GetHeight(PrArgs.Graphics)
                                x = MICR_PrX_Left - 20
                                .DrawString(s_Data, m_Font_CoAd, m_Brush_Black, x, y)

                                ' draw the MICR line for an 11" check from points 4-5/16" to 8-15/16" from the right edge of the check, print the length of the check number line, the bank routing number and transit number, and the account number and check number


                                ' if the check number is on, print first, then the bank account number in brackets, then the account number (the account number may include the check number)
                            End If

                            ' Only option 0 prints a separate number field, starting 275 units
                            ' left of MICR_PrX_Left. The number is padded to 8 digits and framed
                            ' by "A", so 1042 gives "A00001042A": ten cells ending at
                            ' MICR_PrX_Left - 162.5.
                            If m_CheckNumberOption = 0 Then
                                ' print the number on first if the check number is being used
                                s_Data = "A" & Right("000000000" & i_TheNumber, 8) & "A"
                                For i = 0 To s_Data.Length - 1
                                    c = s_Data.Substring(i, 1)
                                    x = MICR_PrX_Left - (22 * MICR_FontSize) + (i * MICR_FontSize)
                                    .DrawString(c, m_MICRfont, m_Brush_Black, x, MICR_PrY_Line)
                                Next
                            End If

                            ' print the check number, if being used, or print the account number if the check number is not being used
                            For i = 0 To m_BankAccount.Length - 1
                                c = m_BankAccount.Substring(i, 1)
                                ' The bank field starts 11 cells (137.5 units) left of
                                ' MICR_PrX_Left. A 9-digit ACH value framed by "<" fills 11 cells
                                ' and ends at MICR_PrX_Left - 12.5, just past the end of the
                                ' option 0 number field.
                                x = MICR_PrX_Left - (11 * MICR_FontSize) + (i * MICR_FontSize)
                                .DrawString(c, m_MICRfont, m_Brush_Black, x, MICR_PrY_Line)
                            Next

                            Dim MICR_OnUs_Account As String

                            ' combine the account(s) with the check number
                            MICR_OnUs_Account = m_CheckingAccount
                            ' Options 1 and 2 join the number to the account with one space,
                            ' padding numbers shorter than 4 digits to 4. Number 57 and account
                            ' 123456 give "0057 123456" under option 1 and "123456 0057" under
                            ' option 2; 10425 stays as is.
                            Select Case m_CheckNumberOption
                                Case 1 ' check number before the account number
                                    Dim s_NbrX As String
                                    s_NbrX = i_TheNumber
                                    If s_NbrX.Length < 4 Then s_NbrX = Right("0000" & s_NbrX, 4)
                                    MICR_OnUs_Account = s_NbrX & " " & MICR_OnUs_Account
                                Case 2  ' check number after the account number
                                    Dim s_NbrX As String
                                    s_NbrX = i_TheNumber
                                    If s_NbrX.Length < 4 Then s_NbrX = Right("0000" & s_NbrX, 4)
                                    MICR_OnUs_Account = MICR_OnUs_Account & " " & s_NbrX

                            End Select

                            For i = 0 To MICR_OnUs_Account.Length - 1
                                c = MICR_OnUs_Account.Substring(i, 1)
                                ' With m_OnUsPosition 20, the on-us field starts 12 cells (150
                                ' units) right of MICR_PrX_Left. A value above 32 moves it to the
                                ' left of that point.
                                x = MICR_PrX_Left + (32 - m_OnUsPosition) * MICR_FontSize + (i * MICR_FontSize) ' at 1970/4=492, 1500, nice(1600)
                                .DrawString(c, m_MICRfont, m_Brush_Black, x, MICR_PrY_Line)
                            Next

                        End If

                        ' print stub detached message
                        If XN_Check.Attributes("Type").Value = "2" Or XN_Check.Attributes("Type").Value = "6" Then
                            ' Stub blocks (Type 2 or 6) get a placeholder caption 200 units across
                            ' and 125 units down from the block origin, but only on Family "5"
                            ' pages.
                            If XN_Page.Attributes("Family").Value = "5" Then 'always "V"
                                x = i_Left + 200
                                y = i_Top + 125
                                .DrawString("A Check Stub Will Be Printed Here", m_Font_CoAd, m_Brush_Black, x, y)
                            End If

                        End If

                        ' print message block detached message
                        If XN_Check.Attributes("Type").Value = "4" Then 'always "V"
                            ' Message blocks (Type 4) get their placeholder caption at the same
                            ' offset and under the same Family "5" test.
                            If XN_Page.Attributes("Family").Value = "5" Then 'always "V"
                                x = i_Left + 200
                                y = i_Top + 125
                                .DrawString("A Message Block Will Be Printed Here", m_Font_CoAd, m_Brush_Black, x, y)
                            End If

                        End If

                        ' print address block detached message
                        If XN_Check.Attributes("Type").Value = "8" Then 'always "V"
                            ' Address blocks (Type 8) likewise get their caption at the same
                            ' 200/125 offset on Family "5" pages only.
                            If XN_Page.Attributes("Family").Value = "5" Then
                                x = i_Left + 200
                                y = i_Top + 125
                                .DrawString("An Address Block Will Be Printed Here", m_Font_CoAd, m_Brush_Black, x, y)
                            End If

                        End If

                    End If

                    ' Each Element's InnerText is its code, and its X and Y attributes are offsets
                    ' from the block origin that form the anchor. Codes not matched below draw
                    ' nothing.
                    For Each XN_Element In XN_Check.SelectNodes("Element")

                        x = i_Left + CSng(XN_Element.Attributes("X").Value)
                        y = i_Top + CSng(XN_Element.Attributes("Y").Value)


                        ' Many cases test a Data_n node's text directly in an If, which VB
                        ' converts with Boolean conversion. "True", "False" or numeric text work,
                        ' other text throws InvalidCastException, and a missing Data_n node throws
                        ' NullReferenceException.
                        Select Case XN_Element.InnerText
                            Case "1"

                                ' Codes 1, 11 and 200 share this choice: the screen shows the
                                ' paired display text, and the printed page shows the bare next
                                ' number.
                                If PrArgs.IsDisplayed Then
                                    s_Data = i_DisplayNumber
                                Else
                                    s_Data = i_TheNumber
                                End If
                                'connected to a graphic field "V" why???

                                ' print check number right aligned
                                If PrArgs.IsDisplayed = True Or XN_Page.SelectSingleNode("Data_1").InnerText Then
                                    ' On screen the number is drawn whatever Data_1 says. Or does
                                    ' not short-circuit, so Data_1 is still read and converted,
                                    ' and it must exist in display mode too.
                                    .DrawString(s_Data, m_Font_PrData, m_Brush_Black, x - .MeasureString(s_Data, m_Font_PrData).Width, y)
                                End If

                            Case "2" ' connected to graphic field "V" use of spouse?????
                                Dim XN_Sub As XmlNode
                                Dim i_MaxWidth As Single ' maximum width of the print string for the check

                                ' Data_2 supplies Normal and Short texts. Short replaces Normal
                                ' when Normal measures wider than MaxWidth in the data font; Short
                                ' itself is not measured, so it can still overrun.
                                XN_Sub = XN_Page.SelectSingleNode("Data_2")
                                i_MaxWidth = CSng(XN_Sub.Attributes("MaxWidth").Value)

                                s_Data = XN_Sub.SelectSingleNode("Normal").InnerText
                                If .MeasureString(s_Data, m_Font_PrData).Width > i_MaxWidth Then
                                    s_Data = XN_Sub.SelectSingleNode("Short").InnerText
                                End If

                                .DrawString(s_Data, m_Font_PrData, m_Brush_Black, x, y)
                                ' Employee Number
                            Case "3" 'connected to graphic field "V"
                                s_Data = XN_Page.SelectSingleNode("Data_3").InnerText
                                ' Codes 3, 13, 4 and 5 right-align their text so that it ends at
                                ' X, using the measured width in the data font.
                                .DrawString(s_Data, m_Font_PrData, m_Brush_Black, x - .MeasureString(s_Data, m_Font_PrData).Width, y)
                                'Voucher numbers (upload)
                            Case "13" 'connected to graphic field "V"
                                s_Data = XN_Page.SelectSingleNode("Data_13").InnerText
                                .DrawString(s_Data, m_Font_PrData, m_Brush_Black, x - .MeasureString(s_Data, m_Font_PrData).Width, y)

                            Case "4" 'connected to graphic field "V"
                                s_Data = XN_Page.SelectSingleNode("Data_4").InnerText
                                .DrawString(s_Data, m_Font_PrData, m_Brush_Black, x - .MeasureString(s_Data, m_Font_PrData).Width, y)

                                ' End date of the check "V"
                            Case "5"  'checked this is "V"
                                s_Data = XN_Page.SelectSingleNode("Data_5").InnerText
                                .DrawString(s_Data, m_Font_PrData, m_Brush_Black, x - .MeasureString(s_Data, m_Font_PrData).Width, y)
                            Case "6" 'connected to graphic field "V"
                                s_Data = XN_Page.SelectSingleNode("Data_6").InnerText ' = Date end of check#5
                                ' Codes 6, 9 and 207 to 213 draw their Data_n text left-aligned
                                ' from the anchor with no flag check.
                                .DrawString(s_Data, m_Font_PrData, m_Brush_Black, x, y)

                                ' Address block
                            Case "7" 'connected to graphic field "V"
                                ' The name takes the first row. The address lines from
                                ' cr_PrAddress, built on the same Data_7 node, follow one
                                ' data-font height apart.
                                s_Data = XN_Page.SelectSingleNode("Data_7/Name").InnerText
                                .DrawString(s_Data, m_Font_PrData, m_Brush_Black, x, y)
                                y += m_Font_PrData.GetHeight(PrArgs.Graphics)
                                cr_PrAddress = New cPrAddress(XN_Page.SelectSingleNode("Data_7"))
                                For i = 0 To cr_PrAddress.Lines.GetUpperBound(0)
                                    .DrawString(cr_PrAddress.Lines(i), m_Font_PrData, m_Brush_Black, x, y)
                                    y += m_Font_PrData.GetHeight(PrArgs.Graphics)
                                Next i
                                ' company address
                            Case "8" 'connected to graphic field V
                                ' Data_8 gates a company block centered on X. The name is in the
                                ' name font; the address lines and ContactTelephone are in the
                                ' address font, each shifted left by half its measured width.
                                If XN_Page.SelectSingleNode("Data_8").InnerText Then
                                    s_Data = PrArgs.RpXML.SelectSingleNode("//Common/CompanyName").InnerText
                                    ' For example, a name measuring 180 units with X at 400 starts
                                    ' at 310.
                                    .DrawString(s_Data, m_Font_CoNm, m_Brush_Black, x - (.MeasureString(s_Data, m_Font_CoNm).Width / 2), y)
                                    cr_PrAddress = New cPrAddress(PrArgs.RpXML.SelectSingleNode("//Common/CompanyAddress"))
                                    y += m_Font_CoNm.GetHeight(PrArgs.Graphics)
                                    For i = 0 To cr_PrAddress.Lines.GetUpperBound(0)
                                        .DrawString(cr_PrAddress.Lines(i), m_Font_CoAd, m_Brush_Black, x - (.MeasureString(cr_PrAddress.Lines(i), m_Font_CoAd).Width / 2), y)
                                        y += m_Font_CoAd.GetHeight(PrArgs.Graphics)
                                    Next i

                                    s_Data = PrArgs.RpXML.SelectSingleNode("//Common/ContactTelephone").InnerText
                                    .DrawString(s_Data, m_Font_CoAd, m_Brush_Black, x - (.MeasureString(s_Data, m_Font_CoAd).Width / 2), y)

                                End If

                                ' memo line
                            Case "9" 'connected to graphic field "V"
                                s_Data = XN_Page.SelectSingleNode("Data_9").InnerText
                                .DrawString(s_Data, m_Font_PrData, m_Brush_Black, x, y)

                                ' signature
                            Case "10" 'connected to graphic field "V"
                                Dim XN_SigNode As XmlNode

                                ' The signature is drawn only when Data_10 is true and
                                ' //Common/Signature exists with non-blank text. Otherwise nothing
                                ' is drawn.
                                If XN_Page.SelectSingleNode("Data_10").InnerText Then
                                    XN_SigNode = PrArgs.RpXML.SelectSingleNode("//Common/Signature")
                                    If Not XN_SigNode Is Nothing Then
                                        If XN_SigNode.InnerText.Trim.Length > 0 Then

                                            ' Zoom is a percentage: "80" gives 0.8, and the image
                                            ' is drawn 200 by 40 units whatever its pixel size.
                                            ' The node's X and Y are whole-unit offsets from the
                                            ' anchor.
                                            Dim sg_Zoom As Single = CSng(XN_SigNode.Attributes("Zoom").Value) / 100
                                            x += CInt(XN_SigNode.Attributes("X").Value)
                                            y += CInt(XN_SigNode.Attributes("Y").Value)

                                            ' The signature text is base64 image data. A malformed
                                            ' string throws FormatException from
                                            ' Convert.FromBase64String.
                                            Dim bt_Picture() As Byte = System.Convert.FromBase64String(XN_SigNode.InnerText)
                                            Dim ms_Memory As System.IO.MemoryStream
                                            Dim bm_Picture As Bitmap

                                            ms_Memory = New System.IO.MemoryStream(bt_Picture, 0, bt_Picture.Length)
                                            Dim im_Source As Image = Image.FromStream(ms_Memory)
                                            ' Copying into a new Bitmap lets the source image and
                                            ' stream be disposed straight away. An image from
                                            ' Image.FromStream otherwise needs its stream kept
                                            ' open.
                                            bm_Picture = New Bitmap(im_Source)
                                            im_Source.Dispose()
                                            ms_Memory.Dispose()
                                            ' White pixels become transparent, so the signature's
                                            ' background does not cover rules or text drawn
                                            ' earlier beneath it.
                                            bm_Picture.MakeTransparent(Color.White)
                                            .DrawImage(bm_Picture, x, y, 250 * sg_Zoom, 50 * sg_Zoom)
                                            bm_Picture.Dispose()

                                        End If
                                    End If
                                End If

                                ' display number line right aligned on line
                            Case "11" 'connected to graphic field "V"
                                If PrArgs.IsDisplayed Then
                                    s_Data = i_DisplayNumber
                                Else
                                    s_Data = i_TheNumber
                                End If
                                ' As with code 1, the display flag is ORed with Data_11, so
                                ' Data_11 is always read. X is the right edge of the number, and
                                ' the "Check No. " caption is placed just left of it because x
                                ' moves left by each measured width in turn.
                                If PrArgs.IsDisplayed Or XN_Page.SelectSingleNode("Data_11").InnerText Then
                                    x -= .MeasureString(s_Data, m_Font_PrData).Width
                                    .DrawString(s_Data, m_Font_PrData, m_Brush_Black, x, y)

                                    s_Data = "Check No. "
                                    x -= .MeasureString(s_Data, m_Font_Lbls).Width
                                    .DrawString(s_Data, m_Font_Lbls, m_Brush_Black, x, y)
                                End If
                            Case "12" 'connected to graphic field "V" use of a spouse???
                                Dim XN_Sub As XmlNode
                                Dim i_MaxWidth As Single ' maximum width of the print string for the check
                                XN_Sub = XN_Page.SelectSingleNode("Data_12")
                                ' Same Normal/Short choice as code 2, driven by the Data_12 node
                                ' and its MaxWidth.
                                i_MaxWidth = CSng(XN_Sub.Attributes("MaxWidth").Value)

                                s_Data = XN_Sub.SelectSingleNode("Normal").InnerText

                                If .MeasureString(s_Data, m_Font_PrData).Width > i_MaxWidth Then
                                    s_Data = XN_Sub.SelectSingleNode("Short").InnerText
                                End If

                                .DrawString(s_Data, m_Font_PrData, m_Brush_Black, x, y)

                                ' bank name
                            Case "100" 'connected to graphic field "V"
                                ' Draws nothing when //MICR/Bank/Name is missing. When the name is
                                ' present, the Bank node also feeds cr_PrAddress and must have an
                                ' ABAFraction child.
                                If XN_Page.SelectSingleNode("Data_100").InnerText Then
                                    If Not IsNothing(PrArgs.RpXML.SelectSingleNode("//MICR/Bank/Name")) Then
                                        s_Data = PrArgs.RpXML.SelectSingleNode("//MICR/Bank/Name").InnerText
                                        .DrawString(s_Data, m_Font_BkAd, m_Brush_Black, x - (.MeasureString(s_Data, m_Font_BkAd).Width / 2), y)
                                        cr_PrAddress = New cPrAddress(PrArgs.RpXML.SelectSingleNode("//MICR/Bank"))
                                        ' The first address row sits one company-name-font height
                                        ' below the bank name. Later rows and the ABA fraction
                                        ' step by the bank font height, all centered on X.
                                        y += m_Font_CoNm.GetHeight(PrArgs.Graphics)


                                        For i = 0 To cr_PrAddress.Lines.GetUpperBound(0)

                                            .DrawString(cr_PrAddress.Lines(i), m_Font_BkAd, m_Brush_Black, x - (.MeasureString(cr_PrAddress.Lines(i), m_Font_BkAd).Width / 2), y)
                                            y += m_Font_BkAd.GetHeight(PrArgs.Graphics)
                                        Next i

                                        s_Data = PrArgs.RpXML.SelectSingleNode("//MICR/Bank/ABAFraction").InnerText
                                        .DrawString(s_Data, m_Font_BkAd, m_Brush_Black, x - (.MeasureString(s_Data, m_Font_BkAd).Width / 2), y)
                                    End If
                                End If

                                ' label "Dollars"
                            Case "101" 'connected to graphic field "V"
                                If XN_Page.SelectSingleNode("Data_101").InnerText Then
                                    s_Data = "Dollars"
                                    ' "Dollars" is right-aligned so that it ends at X.
                                    .DrawString(s_Data, m_Font_Lbls, m_Brush_Black, x - .MeasureString(s_Data, m_Font_Lbls).Width, y)
                                End If

                                ' label "Pay to the"
                            Case "102" 'connected to graphic field "V"
                                If XN_Page.SelectSingleNode("Data_102").InnerText Then
                                    ' The two caption rows are spaced by the bank address font
                                    ' height, not by the label font.
                                    .DrawString("Pay to the", m_Font_Lbls, m_Brush_Black, x, y)
                                    y += m_Font_BkAd.GetHeight(PrArgs.Graphics)
                                    .DrawString("Order of", m_Font_Lbls, m_Brush_Black, x, y)
                                End If
                            Case "103" 'connected to graphic field "V"
                                If XN_Page.SelectSingleNode("Data_103").InnerText Then
                                    ' Four caption rows, each one bank-font height below the last.
                                    .DrawString("Pay", m_Font_Lbls, m_Brush_Black, x, y)
                                    y += m_Font_BkAd.GetHeight(PrArgs.Graphics)
                                    .DrawString("to the", m_Font_Lbls, m_Brush_Black, x, y)
                                    y += m_Font_BkAd.GetHeight(PrArgs.Graphics)
                                    .DrawString("Order", m_Font_Lbls, m_Brush_Black, x, y)
                                    y += m_Font_BkAd.GetHeight(PrArgs.Graphics)
                                    .DrawString("of", m_Font_Lbls, m_Brush_Black, x, y)
                                End If

                                ' label "Memo"
                            Case "104" 'connected to graphic field "V"
                                If XN_Page.SelectSingleNode("Data_104").InnerText Then
                                    .DrawString("Memo", m_Font_Lbls, m_Brush_Black, x, y)
                                End If

                                ' label "Date"
                            Case "105" 'connected to graphic field "V"
                                If XN_Page.SelectSingleNode("Data_105").InnerText Then
                                    s_Data = "Date"
                                    ' "Date" is right-aligned so that it ends at X; code 106 does
                                    ' the same with "Amount".
                                    .DrawString(s_Data, m_Font_Lbls, m_Brush_Black, x - .MeasureString(s_Data, m_Font_Lbls).Width, y)
                                End If

                                ' label "Amount"
                            Case "106" 'connected to graphic field "V"
                                If XN_Page.SelectSingleNode("Data_106").InnerText Then
                                    s_Data = "Amount"
                                    .DrawString(s_Data, m_Font_Lbls, m_Brush_Black, x - .MeasureString(s_Data, m_Font_Lbls).Width, y)
                                End If

                                ' label "Check No."
                            Case "107" 'connected to graphic field "V" WHY should this be a field??????
                                If XN_Page.SelectSingleNode("Data_107").InnerText Then
                                    s_Data = "Check No."
                                    ' "Check No." is left-aligned here, unlike code 11, which
                                    ' right-aligns it against the number.
                                    .DrawString(s_Data, m_Font_Lbls, m_Brush_Black, x, y)
                                End If

                                ' lines for the note/memo area (print both on the check, and also on any stub)
                            Case "108"
                                ' print dotted lines for note/memo areas of any stub and its corresponding check
                                ' xml elements 2xx are reserved for stub elements.  make sure that there are not conflicts with them
                                ' The Data_108/Count = "1" is the check (lines are drawn under that memo/note area).  If an
                                ' element in the check also prints an element on any stub, then use Data_108/Count= "2" (lines
                                ' are drawn on top of the employer memo/note area (330 points or 33 characters).  See element 205/206
                                ' for example.
                                XN_Data_Node = XN_Page.SelectSingleNode("Data_108")
                                ' Data_108 gates a 250-unit underline at Y. When its Count
                                ' attribute is "2", a second line is drawn 25 units above the
                                ' first.
                                If XN_Data_Node.InnerText Then
                                    ' note/memo underline
                                    .DrawLine(m_Pen_Check, x, y, x + 250, y)
                                    If XN_Data_Node.Attributes("Count").Value = "2" Then
                                        .DrawLine(m_Pen_Check, x, y - 25, x + 250, y - 25)
                                    End If
                                End If

                                ' underline for date at end of check (print on both the check and any corresponding stub(s))
                            Case "150"
                                If XN_Page.SelectSingleNode("Data_150").InnerText Then
                                    ' date underline
                                    .DrawLine(m_Pen_Check, x, y + 5, x + 500, y + 5)
                                End If

                                ' underline for check number (print on both the check and any corresponding stub(s))
                            Case "151"
                                If XN_Page.SelectSingleNode("Data_151").InnerText Then
                                    ' check number underline
                                    .DrawLine(m_Pen_Check, x, y + 5, x + 150, y + 5)
                                End If

                                ' underline for address block (print on both the check and any corresponding stub(s))
                                ' if address block printing is on, it will be in the stub, and the stub print always controls the print on the check
                                ' Thus, this line will always print while address printing, regardless of the state of the check
                            Case "152"
                                If XN_Page.SelectSingleNode("Data_152").InnerText Then
                                    ' address underline
                                    .DrawLine(m_Pen_Check, x, y + 5, x + 700, y + 5)
                                End If

                                ' dollar sign
                            Case "153" 'connected to graphic field "V"'
                                If XN_Page.SelectSingleNode("Data_153").InnerText Then
                                    ' The dollar sign is drawn left-aligned at the anchor in the
                                    ' label font.
                                    .DrawString("$", m_Font_Lbls, m_Brush_Black, x, y)
                                End If
                                'underline for amount (print on both the check and any corresponding stub(s))
                            Case "154"
                                If XN_Page.SelectSingleNode("Data_154").InnerText Then
                                    ' amount underline
                                    .DrawLine(m_Pen_Check, x, y + 5, x + 125, y + 5)
                                End If

                                'underline for pay to the order of (print on both the check and any corresponding stub(s))
                            Case "155"
                                If XN_Page.SelectSingleNode("Data_155").InnerText Then
                                    ' pay to underline
                                    .DrawLine(m_Pen_Check, x, y + 5, x + 250, y + 5)
                                End If

                            Case "200" 'connected to graphic field "V"
                                If PrArgs.IsDisplayed Then
                                    s_Data = i_DisplayNumber
                                Else
                                    s_Data = i_TheNumber
                                End If

                                ' Same number logic as code 1, gated by Data_200 instead of
                                ' Data_1.
                                If PrArgs.IsDisplayed = True Or XN_Page.SelectSingleNode("Data_200").InnerText Then
                                    .DrawString(s_Data, m_Font_PrData, m_Brush_Black, x - .MeasureString(s_Data, m_Font_PrData).Width, y)
                                End If
                            Case "201" 'connected to graphic field "V" why spouse????
                                s_Data = XN_Page.SelectSingleNode("Data_201").InnerText
                                ' Codes 201 and 202 draw their text left-aligned; codes 203 and
                                ' 204 below right-align theirs to X.
                                .DrawString(s_Data, m_Font_PrData, m_Brush_Black, x, y)
                            Case "202" 'connected to graphic field "V" why spouse????
                                s_Data = XN_Page.SelectSingleNode("Data_202").InnerText
                                .DrawString(s_Data, m_Font_PrData, m_Brush_Black, x, y)

                            Case "203" 'connected to graphic field "V"
                                s_Data = XN_Page.SelectSingleNode("Data_203").InnerText
                                .DrawString(s_Data, m_Font_PrData, m_Brush_Black, x - .MeasureString(s_Data, m_Font_PrData).Width, y)
                            Case "204" 'connected to graphic field "V" why spouse???
                                s_Data = XN_Page.SelectSingleNode("Data_204").InnerText
                                .DrawString(s_Data, m_Font_PrData, m_Brush_Black, x - .MeasureString(s_Data, m_Font_PrData).Width, y)
                            Case "205" 'connected as block "V"
                                Dim XN_Sub As XmlNode
                                Dim sg_BaseWidth As Single  ' width of block
                                Dim sg_BaseHeight As Single ' height of block
                                ' Data_205's Type picks the left-column stub renderer. Each
                                ' renderer receives the anchor and the enclosing block's BaseWidth
                                ' and BaseHeight and reads its rows from the Section child. Blank,
                                ' Alignment and unknown types draw nothing.
                                XN_Sub = XN_Page.SelectSingleNode("Data_205")
                                sg_BaseWidth = CSng(XN_Check.Attributes("BaseWidth").Value)
                                sg_BaseHeight = CSng(XN_Check.Attributes("BaseHeight").Value)

                                Select Case XN_Sub.Attributes("Type").Value
                                    Case "Payroll"
                                        Call PrPayroll(XN_Sub.SelectSingleNode("Section"), x, y, sg_BaseWidth, sg_BaseHeight)
                                    Case "Form1099"
                                        Call PrForm1099(XN_Sub.SelectSingleNode("Section"), x, y, sg_BaseWidth, sg_BaseHeight)
                                    Case "Deposit"
                                        Call PrDeposit(XN_Sub.SelectSingleNode("Section"), x, y, sg_BaseWidth, sg_BaseHeight)
                                    Case "Blank"
                                    Case "Test" ' print for test only
                                        ' PrTest receives the block height in its third parameter,
                                        ' and that value places its lower caption.
                                        Call PrTest(x, y, sg_BaseHeight)
                                    Case "Alignment"
                                        'do nothing
                                End Select

                            Case "206" 'connected to a block "V"
                                'stub header 205 is a block "v" stub header 206 disconnected????
                                Dim XN_Sub As XmlNode
                                Dim sg_BaseWidth As Single  ' width of block
                                Dim sg_BaseHeight As Single ' height of block
                                ' Data_206 picks the right-column renderer: Payroll goes to
                                ' PrHours, Form1099 to PrHours1099 and Test to PrTestStub. These
                                ' treat X as the table's right edge, and the other types draw
                                ' nothing.
                                XN_Sub = XN_Page.SelectSingleNode("Data_206")
                                sg_BaseWidth = CSng(XN_Check.Attributes("BaseWidth").Value)
                                sg_BaseHeight = CSng(XN_Check.Attributes("BaseHeight").Value)

                                Select Case XN_Sub.Attributes("Type").Value
                                    Case "Payroll"
                                        Call PrHours(XN_Sub.SelectSingleNode("Section"), x, y, sg_BaseWidth, sg_BaseHeight)
                                    Case "Form1099"
                                        Call PrHours1099(XN_Sub.SelectSingleNode("Section"), x, y, sg_BaseWidth, sg_BaseHeight)
                                    Case "Deposit"
                                        'do nothing
                                    Case "Blank"
                                        'nothing
                                    Case "Test" ' print for test only
                                        Call PrTestStub(XN_Sub.SelectSingleNode("Section"), x, y, sg_BaseWidth, sg_BaseHeight)
                                    Case "Alignment"
                                        'do nothing
                                End Select

                                ' leave areas = 5 columns, if any fringes have hours, then we need two more columns
                            Case "207" 'checked this is "V"
                                s_Data = XN_Page.SelectSingleNode("Data_207").InnerText
                                .DrawString(s_Data, m_Font_PrData, m_Brush_Black, x, y)
                            Case "208" 'checked this is "V"
                                s_Data = XN_Page.SelectSingleNode("Data_208").InnerText
                                .DrawString(s_Data, m_Font_PrData, m_Brush_Black, x, y)
                            Case "209" 'checked this is "V"
                                s_Data = XN_Page.SelectSingleNode("Data_209").InnerText
                                .DrawString(s_Data, m_Font_PrData, m_Brush_Black, x, y)
                            Case "210" 'checked this is "V"
                                s_Data = XN_Page.SelectSingleNode("Data_210").InnerText
                                .DrawString(s_Data, m_Font_PrData, m_Brush_Black, x, y)
                            Case "211" 'checked this is "V"
                                s_Data = XN_Page.SelectSingleNode("Data_211").InnerText
                                .DrawString(s_Data, m_Font_PrData, m_Brush_Black, x, y)
                            Case "212" 'checked this is "V"
                                s_Data = XN_Page.SelectSingleNode("Data_212").InnerText
                                .DrawString(s_Data, m_Font_PrData, m_Brush_Black, x, y)
                            Case "213" 'checked this is "V"
                                s_Data = XN_Page.SelectSingleNode("Data_213").InnerText
                                .DrawString(s_Data, m_Font_PrData, m_Brush_Black, x, y)

                                ' company name in the header
                            Case "220" 'checked this is "V"
                                ' Data_220 gates the company name alone, left-aligned, in the name
                                ' font.
                                If XN_Page.SelectSingleNode("Data_220").InnerText Then
                                    s_Data = PrArgs.RpXML.SelectSingleNode("//Common/CompanyName").InnerText
                                    .DrawString(s_Data, m_Font_CoNm, m_Brush_Black, x, y)
                                End If

                                ' company name and address
                            Case "221" 'checked this is "V"
                                Dim XN_Sub As XmlNode
                                XN_Sub = XN_Page.SelectSingleNode("Data_221")
                                ' Data_221 gates the company name, and its Address attribute
                                ' decides whether the address follows on the same row.
                                If XN_Sub.InnerText Then

                                    ' company name
                                    s_Data = PrArgs.RpXML.SelectSingleNode("//Common/CompanyName").InnerText
                                    .DrawString(s_Data, m_Font_CoNm, m_Brush_Black, x, y)

                                    ' company address following the name
                                    If CBool(XN_Sub.Attributes("Address").Value) Then
                                        ' The address continues right after the name's measured
                                        ' width, starting with two spaces. Address lines that have
                                        ' text are joined by ", ".
                                        x += .MeasureString(s_Data, m_Font_CoNm).Width
                                        s_Data = "  "
                                        'Format the company address into one string
                                        Dim cr_CoAddress As New cPrAddress(PrArgs.RpXML.SelectSingleNode("//Common/CompanyAddress"))
                                        For i = 0 To cr_CoAddress.Lines.GetUpperBound(0)
                                            If Len(cr_CoAddress.Lines(i)) > 0 Then
                                                If i > 0 Then s_Data &= ", "
                                                s_Data &= cr_CoAddress.Lines(i)
                                            End If
                                        Next i
                                        ' Make the bottoms of the name and the address line up
                                        i_PrintTop = m_Font_CoNm.GetHeight(PrArgs.Graphics) - m_Font_CoAd.GetHeight(PrArgs.Graphics)
                                        ' The offset is the name-font height minus the
                                        ' address-font height. With 20 and 14 the smaller text
                                        ' drops 6 units, so both lines end at the same bottom.
                                        .DrawString(s_Data, m_Font_CoAd, m_Brush_Black, x, y + i_PrintTop)
                                    End If
                                End If

                            Case "222"
                                If XN_Page.SelectSingleNode("Data_222").InnerText Then
                                    ' Data_222 gates the FEIN from //Common/CompanyFEIN, drawn
                                    ' left-aligned in the address font.
                                    s_Data = PrArgs.RpXML.SelectSingleNode("//Common/CompanyFEIN").InnerText
                                    .DrawString(s_Data, m_Font_CoAd, m_Brush_Black, x, y)

                                End If

                            Case "250" ' "Date" label in the header
                                If XN_Page.SelectSingleNode("Data_250").InnerText Then
                                    ' Codes 250 to 253 each draw a fixed caption at the anchor
                                    ' when their own Data_n flag is true.
                                    .DrawString("Date", m_Font_Lbls, m_Brush_Black, x, y)
                                End If
                            Case "251" ' "To" label in the header
                                If XN_Page.SelectSingleNode("Data_251").InnerText Then
                                    .DrawString("To", m_Font_Lbls, m_Brush_Black, x, y)
                                End If
                            Case "252" ' "Amount" label in the header
                                If XN_Page.SelectSingleNode("Data_252").InnerText Then
                                    .DrawString("Amount", m_Font_Lbls, m_Brush_Black, x, y)
                                End If
                            Case "253" ' "Memo" label in the header
                                If XN_Page.SelectSingleNode("Data_253").InnerText Then
                                    .DrawString("Memo", m_Font_Lbls, m_Brush_Black, x, y)
                                End If

                                ' company name and address block
                            Case "300" 'checked this is "V"
                                ' Data_300 gates a left-aligned company block: the name, then each
                                ' address line one address-font height apart.
                                If XN_Page.SelectSingleNode("Data_300").InnerText Then
                                    ' the company name
                                    s_Data = PrArgs.RpXML.SelectSingleNode("//Common/CompanyName").InnerText
                                    .DrawString(s_Data, m_Font_CoNm, m_Brush_Black, x, y)

                                    ' followed by the company address
                                    cr_PrAddress = New cPrAddress(PrArgs.RpXML.SelectSingleNode("//Common/CompanyAddress"))
                                    y += m_Font_CoNm.GetHeight(PrArgs.Graphics)
                                    For i = 0 To cr_PrAddress.Lines.GetUpperBound(0)
                                        .DrawString(cr_PrAddress.Lines(i), m_Font_CoAd, m_Brush_Black, x, y)
                                        y += m_Font_CoAd.GetHeight(PrArgs.Graphics)
                                    Next i

                                End If
                            Case "301"
                                'connected to graphic field "V"
                                s_Data = XN_Page.SelectSingleNode("Data_301/Name").InnerText
                                ' Code 301 repeats the name-and-address pattern of code 7 from
                                ' Data_301, all in the data font.
                                .DrawString(s_Data, m_Font_PrData, m_Brush_Black, x, y)
                                y += m_Font_PrData.GetHeight(PrArgs.Graphics)
                                cr_PrAddress = New cPrAddress(XN_Page.SelectSingleNode("Data_301"))
                                For i = 0 To cr_PrAddress.Lines.GetUpperBound(0)
                                    .DrawString(cr_PrAddress.Lines(i), m_Font_PrData, m_Brush_Black, x, y)
                                    y += m_Font_PrData.GetHeight(PrArgs.Graphics)
                                Next i


                            Case "400" ' message line
                                Dim XN_Sub As XmlNode
                                Dim sg_BaseWidth As Single  ' width of block
                                Dim sg_BaseHeight As Single ' height of block
                                XN_Sub = XN_Page.SelectSingleNode("Data_400")
                                sg_BaseWidth = CSng(XN_Check.Attributes("BaseWidth").Value)
                                sg_BaseHeight = CSng(XN_Check.Attributes("BaseHeight").Value)

                                ' Use picks the message text. Local takes Data_400's own text,
                                ' while PayrollMsg and Form1099Msg take the shared //Message node;
                                ' any other value draws nothing. PrMessage wraps the text to the
                                ' block's width and height.
                                Select Case XN_Sub.Attributes("Use").Value
                                    Case "Local"
                                        Call PrMessage(XN_Sub.InnerText, x, y, sg_BaseWidth, sg_BaseHeight)
                                    Case "PayrollMsg"
                                        Call PrMessage(PrArgs.RpXML.SelectSingleNode("//Message/PayrollMsg").InnerText, x, y, sg_BaseWidth, sg_BaseHeight)
                                    Case "Form1099Msg"
                                        Call PrMessage(PrArgs.RpXML.SelectSingleNode("//Message/Form1099Msg").InnerText, x, y, sg_BaseWidth, sg_BaseHeight)
                                End Select
                            Case "1000" 'checked this is "V"
                                s_Data = XN_Page.SelectSingleNode("Data_1000").InnerText
                                ' Code 1000 draws Data_1000 as plain data text; code 1001 repeats
                                ' the name-and-address pattern with Data_1001.
                                .DrawString(s_Data, m_Font_PrData, m_Brush_Black, x, y)
                            Case "1001" 'checked this is "V"
                                s_Data = XN_Page.SelectSingleNode("Data_1001/Name").InnerText
                                .DrawString(s_Data, m_Font_PrData, m_Brush_Black, x, y)
                                y += m_Font_PrData.GetHeight(PrArgs.Graphics)
                                cr_PrAddress = New cPrAddress(XN_Page.SelectSingleNode("Data_1001"))
                                For i = 0 To cr_PrAddress.Lines.GetUpperBound(0)
                                    .DrawString(cr_PrAddress.Lines(i), m_Font_PrData, m_Brush_Black, x, y)
                                    y += m_Font_PrData.GetHeight(PrArgs.Graphics)
                                Next i
                            Case "1002" 'checked this is "V"
                                ' Codes 1002 to 1062 and 1070 to 1071 draw a fixed caption at X
                                ' and the Data_n text at X + i_ColX2, which lines the values up in
                                ' one column.
                                .DrawString("Employee No:", m_Font_PrData, m_Brush_Black, x, y)
                                s_Data = XN_Page.SelectSingleNode("Data_1002").InnerText
                                .DrawString(s_Data, m_Font_PrData, m_Brush_Black, x + i_ColX2, y)
                            Case "1003"
                                .DrawString("Social Security:", m_Font_PrData, m_Brush_Black, x, y)
                                s_Data = XN_Page.SelectSingleNode("Data_1003").InnerText
                                .DrawString(s_Data, m_Font_PrData, m_Brush_Black, x + i_ColX2, y)
                            Case "1004"
                                .DrawString("Birth Date:", m_Font_PrData, m_Brush_Black, x, y)
                                s_Data = XN_Page.SelectSingleNode("Data_1004").InnerText
                                .DrawString(s_Data, m_Font_PrData, m_Brush_Black, x + i_ColX2, y)
                            Case "1005"
                                .DrawString("Sex:", m_Font_PrData, m_Brush_Black, x, y)
                                s_Data = XN_Page.SelectSingleNode("Data_1005").InnerText
                                .DrawString(s_Data, m_Font_PrData, m_Brush_Black, x + i_ColX2, y)
                            Case "1006"
                                .DrawString("Race:", m_Font_PrData, m_Brush_Black, x, y)
                                s_Data = XN_Page.SelectSingleNode("Data_1006").InnerText
                                .DrawString(s_Data, m_Font_PrData, m_Brush_Black, x + i_ColX2, y)
                            Case "1010"
                                .DrawString("Home Phone:", m_Font_PrData, m_Brush_Black, x, y)
                                s_Data = XN_Page.SelectSingleNode("Data_1010").InnerText
                                .DrawString(s_Data, m_Font_PrData, m_Brush_Black, x + i_ColX2, y)
                            Case "1011"
                                .DrawString("Spouse:", m_Font_PrData, m_Brush_Black, x, y)
                                s_Data = XN_Page.SelectSingleNode("Data_1011").InnerText
                                .DrawString(s_Data, m_Font_PrData, m_Brush_Black, x + i_ColX2, y)
                            Case "1012"
                                .DrawString("Emergency:", m_Font_PrData, m_Brush_Black, x, y)
                                s_Data = XN_Page.SelectSingleNode("Data_1012").InnerText
                                .DrawString(s_Data, m_Font_PrData, m_Brush_Black, x + i_ColX2, y)
                            Case "1013"
                                .DrawString("Contact:", m_Font_PrData, m_Brush_Black, x, y)
                                s_Data = XN_Page.SelectSingleNode("Data_1013").InnerText
                                .DrawString(s_Data, m_Font_PrData, m_Brush_Black, x + i_ColX2, y)
                            Case "1014"
                                .DrawString("Mobile Phone:", m_Font_PrData, m_Brush_Black, x, y)
                                s_Data = XN_Page.SelectSingleNode("Data_1014").InnerText
                                .DrawString(s_Data, m_Font_PrData, m_Brush_Black, x + i_ColX2, y)
                            Case "1015"
                                .DrawString("Email:", m_Font_PrData, m_Brush_Black, x, y)
                                s_Data = XN_Page.SelectSingleNode("Data_1015").InnerText
                                .DrawString(s_Data, m_Font_PrData, m_Brush_Black, x + i_ColX2, y)
                            Case "1020"
                                ' Body may be text if IsCustom
                                Dim XN_Sub As XmlNode
                                XN_Sub = XN_Page.SelectSingleNode("Data_1020")
                                ' Codes 1020 to 1027 and 1072 to 1074 take their caption from the
                                ' Data_n node's Label attribute instead of a fixed string. The
                                ' attribute must exist.
                                .DrawString(XN_Sub.Attributes("Label").Value, m_Font_PrData, m_Brush_Black, x, y)
                                .DrawString(XN_Sub.InnerText, m_Font_PrData, m_Brush_Black, x + i_ColX2, y)
                            Case "1021"
                                ' Body may be text if IsCustom
                                Dim XN_Sub As XmlNode
                                XN_Sub = XN_Page.SelectSingleNode("Data_1021")
                                .DrawString(XN_Sub.Attributes("Label").Value, m_Font_PrData, m_Brush_Black, x, y)
                                .DrawString(XN_Sub.InnerText, m_Font_PrData, m_Brush_Black, x + i_ColX2, y)
                            Case "1022"
                                ' Body may be text if IsCustom
                                Dim XN_Sub As XmlNode
                                XN_Sub = XN_Page.SelectSingleNode("Data_1022")
                                .DrawString(XN_Sub.Attributes("Label").Value, m_Font_PrData, m_Brush_Black, x, y)
                                .DrawString(XN_Sub.InnerText, m_Font_PrData, m_Brush_Black, x + i_ColX2, y)
                            Case "1023"
                                ' Body may be text if IsCustom
                                Dim XN_Sub As XmlNode
                                XN_Sub = XN_Page.SelectSingleNode("Data_1023")
                                .DrawString(XN_Sub.Attributes("Label").Value, m_Font_PrData, m_Brush_Black, x, y)
                                .DrawString(XN_Sub.InnerText, m_Font_PrData, m_Brush_Black, x + i_ColX2, y)
                            Case "1024"
                                ' Body may be text if IsCustom
                                Dim XN_Sub As XmlNode
                                XN_Sub = XN_Page.SelectSingleNode("Data_1024")
                                .DrawString(XN_Sub.Attributes("Label").Value, m_Font_PrData, m_Brush_Black, x, y)
                                .DrawString(XN_Sub.InnerText, m_Font_PrData, m_Brush_Black, x + i_ColX2, y)
                            Case "1025"
                                ' Body may be text if IsCustom
                                Dim XN_Sub As XmlNode
                                XN_Sub = XN_Page.SelectSingleNode("Data_1025")
                                .DrawString(XN_Sub.Attributes("Label").Value, m_Font_PrData, m_Brush_Black, x, y)
                                .DrawString(XN_Sub.InnerText, m_Font_PrData, m_Brush_Black, x + i_ColX2, y)
                            Case "1026"
                                ' Body may be text if IsCustom
                                Dim XN_Sub As XmlNode
                                XN_Sub = XN_Page.SelectSingleNode("Data_1026")
                                .DrawString(XN_Sub.Attributes("Label").Value, m_Font_PrData, m_Brush_Black, x, y)
                                .DrawString(XN_Sub.InnerText, m_Font_PrData, m_Brush_Black, x + i_ColX2, y)
                            Case "1027"
                                ' Body may be text if IsCustom
                                Dim XN_Sub As XmlNode
                                XN_Sub = XN_Page.SelectSingleNode("Data_1027")
                                .DrawString(XN_Sub.Attributes("Label").Value, m_Font_PrData, m_Brush_Black, x, y)
                                .DrawString(XN_Sub.InnerText, m_Font_PrData, m_Brush_Black, x + i_ColX2, y)
                            Case "1030"
                                .DrawString("Department:", m_Font_PrData, m_Brush_Black, x, y)
                                s_Data = XN_Page.SelectSingleNode("Data_1030").InnerText
                                .DrawString(s_Data, m_Font_PrData, m_Brush_Black, x + i_ColX2, y)
                            Case "1031"
                                .DrawString("Job Code:", m_Font_PrData, m_Brush_Black, x, y)
                                s_Data = XN_Page.SelectSingleNode("Data_1031").InnerText
                                .DrawString(s_Data, m_Font_PrData, m_Brush_Black, x + i_ColX2, y)
                            Case "1032"
                                .DrawString("Job Class:", m_Font_PrData, m_Brush_Black, x, y)
                                s_Data = XN_Page.SelectSingleNode("Data_1032").InnerText
                                .DrawString(s_Data, m_Font_PrData, m_Brush_Black, x + i_ColX2, y)
                            Case "1033"
                                .DrawString("Job Category:", m_Font_PrData, m_Brush_Black, x, y)
                                s_Data = XN_Page.SelectSingleNode("Data_1033").InnerText
                                .DrawString(s_Data, m_Font_PrData, m_Brush_Black, x + i_ColX2, y)
                            Case "1040"
                                .DrawString("Job Title:", m_Font_PrData, m_Brush_Black, x, y)
                                s_Data = XN_Page.SelectSingleNode("Data_1040").InnerText
                                .DrawString(s_Data, m_Font_PrData, m_Brush_Black, x + i_ColX2, y)
                            Case "1041"
                                .DrawString("Badge:", m_Font_PrData, m_Brush_Black, x, y)
                                s_Data = XN_Page.SelectSingleNode("Data_1041").InnerText
                                .DrawString(s_Data, m_Font_PrData, m_Brush_Black, x + i_ColX2, y)
                            Case "1042"
                                .DrawString("Date Hired:", m_Font_PrData, m_Brush_Black, x, y)
                                s_Data = XN_Page.SelectSingleNode("Data_1042").InnerText
                                .DrawString(s_Data, m_Font_PrData, m_Brush_Black, x + i_ColX2, y)
                            Case "1043"
                                .DrawString("Date Rehired:", m_Font_PrData, m_Brush_Black, x, y)
                                s_Data = XN_Page.SelectSingleNode("Data_1043").InnerText
                                .DrawString(s_Data, m_Font_PrData, m_Brush_Black, x + i_ColX2, y)
                            Case "1044"
                                .DrawString("Evaluation:", m_Font_PrData, m_Brush_Black, x, y)
                                s_Data = XN_Page.SelectSingleNode("Data_1044").InnerText
                                .DrawString(s_Data, m_Font_PrData, m_Brush_Black, x + i_ColX2, y)
                            Case "1045"
                                .DrawString("Last Raise:", m_Font_PrData, m_Brush_Black, x, y)
                                s_Data = XN_Page.SelectSingleNode("Data_1045").InnerText
                                .DrawString(s_Data, m_Font_PrData, m_Brush_Black, x + i_ColX2, y)
                            Case "1050"
                                .DrawString("Frequency:", m_Font_PrData, m_Brush_Black, x, y)
                                s_Data = XN_Page.SelectSingleNode("Data_1050").InnerText
                                .DrawString(s_Data, m_Font_PrData, m_Brush_Black, x + i_ColX2, y)
                            Case "1051"
                                .DrawString("Memo:", m_Font_PrData, m_Brush_Black, x, y)
                                s_Data = XN_Page.SelectSingleNode("Data_1051").InnerText
                                .DrawString(s_Data, m_Font_PrData, m_Brush_Black, x + i_ColX2, y)
                            Case "1060"
                                .DrawString("Retire Acct:", m_Font_PrData, m_Brush_Black, x, y)
                                s_Data = XN_Page.SelectSingleNode("Data_1060").InnerText
                                .DrawString(s_Data, m_Font_PrData, m_Brush_Black, x + i_ColX2, y)
                            Case "1061"
                                .DrawString("Eligible:", m_Font_PrData, m_Brush_Black, x, y)
                                s_Data = XN_Page.SelectSingleNode("Data_1061").InnerText
                                .DrawString(s_Data, m_Font_PrData, m_Brush_Black, x + i_ColX2, y)
                            Case "1062"
                                .DrawString("Enrolled:", m_Font_PrData, m_Brush_Black, x, y)
                                s_Data = XN_Page.SelectSingleNode("Data_1062").InnerText
                                .DrawString(s_Data, m_Font_PrData, m_Brush_Black, x + i_ColX2, y)
                            Case "1070"
                                .DrawString("Fed Status:", m_Font_PrData, m_Brush_Black, x, y)
                                s_Data = XN_Page.SelectSingleNode("Data_1070").InnerText
                                .DrawString(s_Data, m_Font_PrData, m_Brush_Black, x + i_ColX2, y)
                            Case "1071"
                                .DrawString("Fed Exempt:", m_Font_PrData, m_Brush_Black, x, y)
                                s_Data = XN_Page.SelectSingleNode("Data_1071").InnerText
                                .DrawString(s_Data, m_Font_PrData, m_Brush_Black, x + i_ColX2, y)
                            Case "1072"
                                Dim XN_Sub As XmlNode
                                XN_Sub = XN_Page.SelectSingleNode("Data_1072")
                                .DrawString(XN_Sub.Attributes("Label").Value, m_Font_PrData, m_Brush_Black, x, y)
                                .DrawString(XN_Sub.InnerText, m_Font_PrData, m_Brush_Black, x + i_ColX2, y)
                            Case "1073"
                                Dim XN_Sub As XmlNode
                                XN_Sub = XN_Page.SelectSingleNode("Data_1073")
                                .DrawString(XN_Sub.Attributes("Label").Value, m_Font_PrData, m_Brush_Black, x, y)
                                .DrawString(XN_Sub.InnerText, m_Font_PrData, m_Brush_Black, x + i_ColX2, y)
                            Case "1074"
                                Dim XN_Sub As XmlNode
                                XN_Sub = XN_Page.SelectSingleNode("Data_1074")
                                .DrawString(XN_Sub.Attributes("Label").Value, m_Font_PrData, m_Brush_Black, x, y)
                                .DrawString(XN_Sub.InnerText, m_Font_PrData, m_Brush_Black, x + i_ColX2, y)

                        End Select
                    Next XN_Element
                Next XN_Check
            End With
        End With
        ' Only the local gray brush is released here; the shared pens, brushes and fonts stay with
        ' the object for later pages.
        br_BackColor.Dispose()

    End Sub

    ''' <summary>
    ''' Draws a Payroll stub table with x,y as its top-left corner. An optional leave table is
    ''' pinned to the bottom of the work area, and income rows run from the top, folding into an
    ''' [Other] row when they run out of room. A Totals row follows, then the fringe rows when
    ''' everything fits.
    ''' </summary>
    Private Sub PrPayroll(ByVal XN_Section As XmlNode, ByVal x As Single, ByVal y As Single, ByVal sg_BaseWidth As Single, ByVal sg_BaseHeight As Single)
        Dim s_Data As String
        Dim x_Left As Single
        Dim x_Amount As Single
        Dim x_Year As Single
        Dim x_Hours As Single
        Dim x_Rate As Single
        Dim x_Leave As Single
        Dim x_Earn As Single
        Dim x_Used As Single
        Dim x_UsdY As Single
        Dim x_Blnc As Single
        Dim x_ULse As Single
        Dim i_WorkRows As Integer
        Dim i_Incs As Integer
        Dim i_Teds As Integer
        Dim PrintCoSd As Boolean

        Dim XN_Ind_Reg As XmlNode
        Dim XN_Ind_Teds As XmlNodeList
        Dim XN_Ind_Incs As XmlNodeList
        Dim XN_Ind_Lvs As XmlNodeList
        Dim i_Row As Integer
        Dim s_Name As String
        Dim ar_X(10) As Integer
        Dim bl_IsUOL As Boolean
        Dim sg_LeaseWidth As Single
        Dim sg_RowTop1 As Single
        Dim sg_RowTop2 As Single
        Dim sg_TopLvs As Single
        Dim sg_MainWidth As Single
        Dim sg_MainHeight As Single
        Dim sg_MainTop As Single
        Dim fn_SmallFont As Font
        Dim fn_TotalFont As Font


        Dim b_OK As Boolean
        Dim b_OtherLine As Boolean
        Dim b_OtherHrs As Boolean
        Dim b_OtherPc As Boolean
        Dim b_OtherSls As Boolean
        Dim i_Hrs As Decimal
        Dim i_Pcs As Decimal
        Dim i_Sls As Decimal
        Dim i_Amt As Decimal
        Dim i_YTD As Decimal
        Dim i_Switch As Integer
        Dim b_Income As Boolean
        Dim b_Line As Boolean
        Dim ms_Size As SizeF

        ' The data font's height is the row pitch for every row in this table.
        fn_SmallFont = m_Font_PrData

        ' The table width is 58.8% of the block width. For BaseWidth 800 it is 470.4, so the
        ' hours, rate, amount and year columns end at x + 188, 282, 376 and 470.
        sg_LeaseWidth = CSng(sg_BaseWidth * 0.6 * 0.98)
        ' The work area is 98% of the block height less 40. For BaseHeight 350 that is 303, so
        ' rows may reach y + 303.
        sg_MainHeight = CSng(sg_BaseHeight * 0.98) - 40

        With PrArgs.Graphics
            ar_X(0) = CInt(x)
            ar_X(1) = CInt(x) + CInt(sg_LeaseWidth * 0.4)
            ar_X(2) = CInt(x) + CInt(sg_LeaseWidth * 0.6)
            ar_X(3) = CInt(x) + CInt(sg_LeaseWidth * 0.8)
            ar_X(4) = CInt(x) + CInt(sg_LeaseWidth)

            ' Without leave data, the income table may run down to the bottom of the work area.
            sg_TopLvs = y + sg_MainHeight

            ' leave area
            If CBool(XN_Section.Attributes("IncludeLeave").Value) Then
                If CBool(XN_Section.Attributes("IncludeUseOrLose").Value) Then
                    ' With the IncludeUseOrLose attribute true, the leave table gets a sixth, U/L
                    ' column. The earlier columns then end at 30%, 47.5%, 65% and 82.5% of the
                    ' table width instead of 40/60/80/100%.
                    bl_IsUOL = True
                    'next line
                    ar_X(5) = CInt(x)
                    ar_X(6) = CInt(x) + CInt(sg_LeaseWidth * 0.3)
                    ar_X(7) = CInt(x) + CInt(sg_LeaseWidth * 0.475)
                    ar_X(8) = CInt(x) + CInt(sg_LeaseWidth * 0.65)
                    ar_X(9) = CInt(x) + CInt(sg_LeaseWidth * 0.825)
                    ar_X(10) = CInt(x) + CInt(sg_LeaseWidth)
                Else
                    bl_IsUOL = False
                    'next line
                    ar_X(5) = CInt(x)
                    ar_X(6) = CInt(x) + CInt(sg_LeaseWidth * 0.4)
                    ar_X(7) = CInt(x) + CInt(sg_LeaseWidth * 0.6)
                    ar_X(8) = CInt(x) + CInt(sg_LeaseWidth * 0.8)
                    ar_X(9) = CInt(x) + CInt(sg_LeaseWidth)
                End If
                XN_Ind_Lvs = XN_Section.SelectNodes("Lvs/Lv")
                ' The leave table is pinned to the bottom: its heading sits count + 1 rows above
                ' the work-area bottom. With 3 leave rows, h = 15 and height 303, the heading is
                ' at y + 243 and the rows end exactly at y + 303.
                sg_RowTop1 = y + sg_MainHeight - (fn_SmallFont.GetHeight(PrArgs.Graphics) * (XN_Ind_Lvs.Count + 1))
                ' The income table must stop above the leave heading, so sg_TopLvs becomes its
                ' lower limit.
                sg_TopLvs = sg_RowTop1
                sg_RowTop2 = sg_RowTop1 + fn_SmallFont.GetHeight(PrArgs.Graphics)


                ' body labels
                s_Data = "Leave"
                .DrawString(s_Data, fn_SmallFont, m_Brush_Black, CSng(ar_X(5)), sg_RowTop1)
                ' Each leave heading has a 60-unit rule under it. The Leave rule starts at the
                ' left edge, and the number-column rules end at their column's right edge.
                .DrawLine(m_Pen_Check, ar_X(0), sg_RowTop2, ar_X(0) + 60, sg_RowTop2)

                s_Data = "Earn"
                ' Leave headings and values are right-aligned, each ending at its column's right
                ' edge.
                x_Earn = ar_X(6) - .MeasureString(s_Data, fn_SmallFont).Width
                .DrawString(s_Data, fn_SmallFont, m_Brush_Black, x_Earn, sg_RowTop1)
                .DrawLine(m_Pen_Check, ar_X(6) - 60, sg_RowTop2, ar_X(6), sg_RowTop2)

                s_Data = "Used"
                x_Used = ar_X(7) - .MeasureString(s_Data, fn_SmallFont).Width
                .DrawString(s_Data, fn_SmallFont, m_Brush_Black, x_Used, sg_RowTop1)
                .DrawLine(m_Pen_Check, ar_X(7) - 60, sg_RowTop2, ar_X(7), sg_RowTop2)

                s_Data = "Use-YTD"
                x_UsdY = ar_X(8) - .MeasureString(s_Data, fn_SmallFont).Width
                .DrawString(s_Data, fn_SmallFont, m_Brush_Black, x_UsdY, sg_RowTop1)
                .DrawLine(m_Pen_Check, ar_X(8) - 60, sg_RowTop2, ar_X(8), sg_RowTop2)

                s_Data = "Balance"
                x_Blnc = ar_X(9) - .MeasureString(s_Data, fn_SmallFont).Width
                .DrawString(s_Data, fn_SmallFont, m_Brush_Black, x_Blnc, sg_RowTop1)
                .DrawLine(m_Pen_Check, ar_X(9) - 60, sg_RowTop2, ar_X(9), sg_RowTop2)

                If bl_IsUOL Then
                    s_Data = "U/L"
                    x_ULse = ar_X(10) - .MeasureString(s_Data, fn_SmallFont).Width
                    .DrawString(s_Data, fn_SmallFont, m_Brush_Black, x_ULse, sg_RowTop1)
                    .DrawLine(m_Pen_Check, ar_X(10) - 60, sg_RowTop2, ar_X(10), sg_RowTop2)
                End If

                ' One row per Lvs/Lv. The leave name is the node text, and the Earned, Used,
                ' UsedYTD and Balance attributes must exist, as must UseOrLose when that column is
                ' on.
                For Each XN_Ind_Reg In XN_Ind_Lvs

                    sg_RowTop1 += fn_SmallFont.GetHeight(PrArgs.Graphics)

                    .DrawString(XN_Ind_Reg.InnerText, fn_SmallFont, m_Brush_Black, ar_X(5), sg_RowTop1)

                    s_Data = XN_Ind_Reg.Attributes("Earned").Value
                    x_Earn = ar_X(6) - .MeasureString(s_Data, fn_SmallFont).Width
                    .DrawString(s_Data, fn_SmallFont, m_Brush_Black, x_Earn, sg_RowTop1)

                    s_Data = XN_Ind_Reg.Attributes("Used").Value
                    x_Used = ar_X(7) - .MeasureString(s_Data, fn_SmallFont).Width
                    .DrawString(s_Data, fn_SmallFont, m_Brush_Black, x_Used, sg_RowTop1)

                    s_Data = XN_Ind_Reg.Attributes("UsedYTD").Value
                    x_UsdY = ar_X(8) - .MeasureString(s_Data, fn_SmallFont).Width
                    .DrawString(s_Data, fn_SmallFont, m_Brush_Black, x_UsdY, sg_RowTop1)

                    s_Data = XN_Ind_Reg.Attributes("Balance").Value
                    x_Blnc = ar_X(9) - .MeasureString(s_Data, fn_SmallFont).Width
                    .DrawString(s_Data, fn_SmallFont, m_Brush_Black, x_Blnc, sg_RowTop1)

                    If bl_IsUOL Then
                        s_Data = XN_Ind_Reg.Attributes("UseOrLose").Value
                        x_ULse = ar_X(10) - .MeasureString(s_Data, fn_SmallFont).Width
                        .DrawString(s_Data, fn_SmallFont, m_Brush_Black, x_ULse, sg_RowTop1)
                    End If

                Next XN_Ind_Reg
            End If

            '***********************************************************

            ' income body labels
            sg_RowTop1 = y
            ' The income table starts at y with a heading row whose rules sit one row lower.
            sg_RowTop2 = sg_RowTop1 + fn_SmallFont.GetHeight(PrArgs.Graphics)

            s_Data = "Income"
            .DrawString(s_Data, fn_SmallFont, m_Brush_Black, ar_X(0), sg_RowTop1)
            .DrawLine(m_Pen_Check, ar_X(0), sg_RowTop2, ar_X(0) + 100, sg_RowTop2)

            ' The HoursMap attribute supplies the caption of the hours column.
            s_Data = XN_Section.Attributes("HoursMap").Value
            x_Hours = ar_X(1) - .MeasureString(s_Data, fn_SmallFont).Width
            .DrawString(s_Data, fn_SmallFont, m_Brush_Black, x_Hours, sg_RowTop1)
            ' Income heading rules are 70 units long, ending at each column's right edge.
            .DrawLine(m_Pen_Check, ar_X(1) - 70, sg_RowTop2, ar_X(1), sg_RowTop2)

            s_Data = "Rate"
            x_Rate = ar_X(2) - .MeasureString(s_Data, fn_SmallFont).Width
            .DrawString(s_Data, fn_SmallFont, m_Brush_Black, x_Rate, sg_RowTop1)
            .DrawLine(m_Pen_Check, ar_X(2) - 70, sg_RowTop2, ar_X(2), sg_RowTop2)

            s_Data = "Amount"
            x_Amount = ar_X(3) - .MeasureString(s_Data, fn_SmallFont).Width
            .DrawString(s_Data, fn_SmallFont, m_Brush_Black, x_Amount, sg_RowTop1)
            .DrawLine(m_Pen_Check, ar_X(3) - 70, sg_RowTop2, ar_X(3), sg_RowTop2)

            s_Data = "Year"
            x_Year = ar_X(4) - .MeasureString(s_Data, fn_SmallFont).Width
            .DrawString(s_Data, fn_SmallFont, m_Brush_Black, x_Year, sg_RowTop1)
            .DrawLine(m_Pen_Check, ar_X(4) - 70, sg_RowTop2, ar_X(4), sg_RowTop2)

            ' determine if we need need to print the section on the same page as the total of the section
            i_WorkRows = CInt((sg_TopLvs - sg_RowTop1) / fn_SmallFont.GetHeight(PrArgs.Graphics))
            ' The number of rows between the income heading and the lower limit, rounded by CInt.
            ' For example, 303 / 15 = 20.2 gives 20, while 243 / 15 = 16.2 with a leave table
            ' gives 16.
            XN_Ind_Incs = XN_Section.SelectNodes("Fringes/Inc")
            i_Incs = XN_Ind_Incs.Count

            XN_Ind_Teds = XN_Section.SelectNodes("Incs/Inc")
            ' i_Teds counts the Incs/Inc rows plus 2 for the heading and Totals rows. The
            ' Fringes/Inc rows count separately in i_Incs.
            i_Teds = XN_Ind_Teds.Count + 2   ' total plus two lines

            ' Fringe rows print after Totals only when i_WorkRows - 1 covers i_Teds + i_Incs. For
            ' example, 20 work rows with 10 income and 5 fringe rows give 19 >= 17, so they print.
            If (i_WorkRows - 1) >= (i_Teds + i_Incs) Then
                PrintCoSd = True
            Else
                PrintCoSd = False
            End If

            If PrintCoSd Then
                b_OK = True
            Else
                b_OK = False
            End If

            b_OtherLine = False
            b_OtherHrs = False
            b_OtherPc = False
            b_OtherSls = False

            ' total Inc lines and datas are determined
            i_Hrs = 0
            i_Pcs = 0
            i_Sls = 0
            i_Amt = 0
            i_YTD = 0

            ' loop thru all of the Inc indivs
            i_Switch = 2
            b_Income = False
            For Each XN_Ind_Reg In XN_Ind_Teds

                ' if printing Incs and not adding the other line and not the first line of Incs and not the last line of Teds then print the Ted line
                If (i_Switch + 1) >= i_WorkRows And i_Teds <> i_WorkRows Then
                    ' Folding starts once i_Switch + 1 reaches i_WorkRows, unless i_Teds equals
                    ' i_WorkRows. Since i_Switch stops growing when a row folds, all later rows
                    ' fold too. With 10 work rows, 7 rows print and the rest fold; with exactly 8
                    ' income rows, i_Teds is 10 and all of them print.
                    b_Income = True
                    s_Data = XN_Ind_Reg.Attributes("Hours").Value
                    ' Folded quantities go into one of three sums by the Calc attribute.
                    ' Non-numeric hours and Calc values other than Hours, Pieces or Sales add
                    ' nothing.
                    If IsNumeric(s_Data) Then
                        Select Case XN_Ind_Reg.Attributes("Calc").Value
                            Case "Hours"
                                i_Hrs += CDec(s_Data)
                                b_OtherHrs = True
                            Case "Pieces"
                                i_Pcs += CDec(s_Data)
                                b_OtherPc = True
                            Case "Sales"
                                i_Sls += CDec(s_Data)
                                b_OtherSls = True
                        End Select
                    End If

                    ' Non-numeric Amount or YTD values on a folded row are left out of the [Other]
                    ' sums.
                    If IsNumeric(XN_Ind_Reg.Attributes("Amount").Value) Then
                        i_Amt += CDec(XN_Ind_Reg.Attributes("Amount").Value)
                    End If

                    If IsNumeric(XN_Ind_Reg.Attributes("YTD").Value) Then
                        i_YTD += CDec(XN_Ind_Reg.Attributes("YTD").Value)
                    End If

                Else
                    ' Rows that print show the attribute texts exactly as stored; only the [Other]
                    ' row is formatted here.
                    sg_RowTop1 += fn_SmallFont.GetHeight(PrArgs.Graphics)

                    ' print the Teds name
                    .DrawString(XN_Ind_Reg.InnerText, fn_SmallFont, m_Brush_Black, ar_X(0), sg_RowTop1)

                    ' print the Teds hours
                    s_Data = XN_Ind_Reg.Attributes("Hours").Value
                    x_Hours = ar_X(1) - .MeasureString(s_Data, fn_SmallFont).Width
                    .DrawString(s_Data, fn_SmallFont, m_Brush_Black, x_Hours, sg_RowTop1)

                    ' print the Teds rate
                    s_Data = XN_Ind_Reg.Attributes("Rate").Value
                    x_Rate = ar_X(2) - .MeasureString(s_Data, fn_SmallFont).Width
                    .DrawString(s_Data, fn_SmallFont, m_Brush_Black, x_Rate, sg_RowTop1)

                    ' print the Teds amount
                    s_Data = XN_Ind_Reg.Attributes("Amount").Value

                    x_Amount = ar_X(3) - .MeasureString(s_Data, fn_SmallFont).Width

                    .DrawString(s_Data, fn_SmallFont, m_Brush_Black, x_Amount, sg_RowTop1)

                    ' print the year-to-date amount on the right side of the stub
                    s_Data = XN_Ind_Reg.Attributes("YTD").Value
                    x_Year = ar_X(4) - .MeasureString(s_Data, fn_SmallFont).Width
                    .DrawString(s_Data, fn_SmallFont, m_Brush_Black, x_Year, sg_RowTop1)

                    i_Switch += 1
                End If

            Next XN_Ind_Reg

            ' print the total line
            If b_Income Then
                ' The [Other] row appears only when at least one row was folded.
                sg_RowTop1 += fn_SmallFont.GetHeight(PrArgs.Graphics)

                .DrawString("[Other]", fn_SmallFont, m_Brush_Black, ar_X(0), sg_RowTop1)

                s_Data = ""
                ' Later assignments override earlier ones, so the final text covers every kind
                ' present, joined by "/". Hours 12.5 with sales 300 give "12.50/300.00".
                ' "0.00####" keeps 2 to 6 decimals, and with no numeric quantity the cell stays
                ' empty.
                If b_OtherHrs Then s_Data = Format(i_Hrs, "0.00####")
                If b_OtherPc Then s_Data = Format(i_Pcs, "0.00####")
                If b_OtherSls Then s_Data = Format(i_Sls, "0.00")
                If b_OtherHrs And b_OtherPc Then s_Data = Format(i_Hrs, "0.00####") & "/" & Format(i_Pcs, "0.00####")
                If b_OtherHrs And b_OtherSls Then s_Data = Format(i_Hrs, "0.00####") & "/" & Format(i_Sls, "0.00")
                If b_OtherPc And b_OtherSls Then s_Data = Format(i_Pcs, "0.00####") & "/" & Format(i_Sls, "0.00")
                If b_OtherHrs And b_OtherPc And b_OtherSls Then s_Data = Format(i_Hrs, "0.00####") & "/" & Format(i_Pcs, "0.00####") & "/" & Format(i_Sls, "0.00")


                x_Hours = ar_X(1) - .MeasureString(s_Data, fn_SmallFont).Width
                .DrawString(s_Data, fn_SmallFont, m_Brush_Black, x_Hours, sg_RowTop1)

                ' print the total amount
                s_Data = Format(i_Amt, "0.00")
                ' Folded amounts and YTD values are formatted with two decimals and right-aligned
                ' in their columns.
                x_Amount = ar_X(3) - .MeasureString(s_Data, fn_SmallFont).Width
                .DrawString(s_Data, fn_SmallFont, m_Brush_Black, x_Amount, sg_RowTop1)

                ' print the year-to-date amount on the right side of the stub
                s_Data = Format(i_YTD, "0.00")
                x_Year = ar_X(4) - .MeasureString(s_Data, fn_SmallFont).Width
                .DrawString(s_Data, fn_SmallFont, m_Brush_Black, x_Year, sg_RowTop1)
            End If

            ' total line
            XN_Ind_Reg = XN_Section.SelectSingleNode("Totals")
            ' The Totals row reads Hours, Amount and YTD from the Section's Totals node, which
            ' must exist. Its Rate column is left blank.
            sg_RowTop1 += fn_SmallFont.GetHeight(PrArgs.Graphics)

            .DrawString(" Totals:", fn_SmallFont, m_Brush_Black, ar_X(0), sg_RowTop1)

            s_Data = XN_Ind_Reg.Attributes("Hours").Value
            x_Hours = ar_X(1) - .MeasureString(s_Data, fn_SmallFont).Width
            .DrawString(s_Data, fn_SmallFont, m_Brush_Black, x_Hours, sg_RowTop1)

            s_Data = XN_Ind_Reg.Attributes("Amount").Value
            x_Amount = ar_X(3) - .MeasureString(s_Data, fn_SmallFont).Width
            .DrawString(s_Data, fn_SmallFont, m_Brush_Black, x_Amount, sg_RowTop1)

            ' print the year-to-date total
            s_Data = XN_Ind_Reg.Attributes("YTD").Value
            x_Year = ar_X(4) - .MeasureString(s_Data, fn_SmallFont).Width
            .DrawString(s_Data, fn_SmallFont, m_Brush_Black, x_Year, sg_RowTop1)

            ' Fringe rows follow Totals in the same five-column layout, one row each, with no
            ' folding.
            If b_OK Then
                XN_Ind_Teds = XN_Section.SelectNodes("Fringes/Inc")
                For Each XN_Ind_Reg In XN_Ind_Teds

                    sg_RowTop1 += fn_SmallFont.GetHeight(PrArgs.Graphics)

                    ' print the Teds name
                    .DrawString(XN_Ind_Reg.InnerText, fn_SmallFont, m_Brush_Black, ar_X(0), sg_RowTop1)

                    ' print the Teds hours
                    s_Data = XN_Ind_Reg.Attributes("Hours").Value
                    x_Hours = ar_X(1) - .MeasureString(s_Data, fn_SmallFont).Width
                    .DrawString(s_Data, fn_SmallFont, m_Brush_Black, x_Hours, sg_RowTop1)

                    ' print the Teds rate
                    s_Data = XN_Ind_Reg.Attributes("Rate").Value
                    x_Rate = ar_X(2) - .MeasureString(s_Data, fn_SmallFont).Width
                    .DrawString(s_Data, fn_SmallFont, m_Brush_Black, x_Rate, sg_RowTop1)

                    ' print the Teds amount
                    s_Data = XN_Ind_Reg.Attributes("Amount").Value
                    x_Amount = ar_X(3) - .MeasureString(s_Data, fn_SmallFont).Width
                    .DrawString(s_Data, fn_SmallFont, m_Brush_Black, x_Amount, sg_RowTop1)

                    ' print the year-to-date amount on the right side of the stub
                    s_Data = XN_Ind_Reg.Attributes("YTD").Value
                    x_Year = ar_X(4) - .MeasureString(s_Data, fn_SmallFont).Width
                    .DrawString(s_Data, fn_SmallFont, m_Brush_Black, x_Year, sg_RowTop1)

                Next XN_Ind_Reg
            End If

        End With

    End Sub

    ''' <summary>
    ''' Draws the Payroll tax and deduction column, whose right edge is x. Summary rows stack upward
    ''' from the bottom of the work area and deductions run down from the top, folding into [Other].
    ''' A Totals row follows, then company deductions when they fit and PrintCoDed is set.
    ''' </summary>
    Private Sub PrHours(ByVal XN_Section As XmlNode, ByVal x As Single, ByVal y As Single, ByVal sg_BaseWidth As Single, ByVal sg_BaseHeight As Single)
        Dim PrintCoSd As Boolean
        Dim b_Other As Boolean
        Dim i_Amt As Decimal
        Dim i_YTD As Decimal
        Dim ar_X(10) As Integer
        Dim i_CoDeds As Integer
        Dim i_Deds As Integer
        Dim i_Switch As Integer
        Dim i_WorkRows As Integer
        Dim XN_Ind_Reg As XmlNode
        Dim XN_Ind_Deds As XmlNodeList
        Dim s_Data As String
        Dim x_Amount As Single
        Dim x_Year As Single
        Dim sg_LeaseWidth As Single
        Dim sg_RowTop1 As Single
        Dim sg_RowTop2 As Single
        Dim sg_MainHeight As Single
        Dim sg_MainTop As Single

        ' The column is 39.2% of the block width. For BaseWidth 800 that is 313.6, so names start
        ' at x - 314, amounts end at x - 94 and year values end at x.
        sg_LeaseWidth = CSng(sg_BaseWidth * 0.4 * 0.98)
        sg_MainHeight = CSng(sg_BaseHeight * 0.98) - 40

        With PrArgs.Graphics
            ar_X(0) = CInt(x) - CInt(sg_LeaseWidth)
            ar_X(1) = CInt(x) - CInt(sg_LeaseWidth * 0.3)
            ar_X(2) = CInt(x)

            ' check amount line
            sg_RowTop1 = y + sg_MainHeight - m_Font_PrData.GetHeight(PrArgs.Graphics)

            ' This Check takes the last row of the work area. Each further summary row moves one
            ' row up, so from bottom to top the order is This Check, Direct Deposit, Net Pay
            ' Year-to-Date, Period Ending, Period Beginning.
            .DrawString("This Check:", m_Font_PrData, m_Brush_Black, ar_X(0), sg_RowTop1)
            s_Data = XN_Section.SelectSingleNode("CheckAmount").InnerText
            x_Amount = ar_X(2) - .MeasureString(s_Data, m_Font_PrData).Width
            .DrawString(s_Data, m_Font_PrData, m_Brush_Black, x_Amount, sg_RowTop1)

            ' direct deposit
            s_Data = XN_Section.SelectSingleNode("DirectDeposit").InnerText
            ' Direct Deposit appears only when its text is numeric and not zero. Blank or zero
            ' text leaves no gap.
            If IsNumeric(s_Data) Then
                If CDec(s_Data) <> 0 Then
                    sg_RowTop1 -= m_Font_PrData.GetHeight(PrArgs.Graphics)
                    .DrawString("Direct Deposit:", m_Font_PrData, m_Brush_Black, ar_X(0), sg_RowTop1)
                    x_Amount = ar_X(2) - .MeasureString(s_Data, m_Font_PrData).Width
                    .DrawString(s_Data, m_Font_PrData, m_Brush_Black, x_Amount, sg_RowTop1)
                End If
            End If

            ' NetYTD is optional, but EndingDate and BeginningDate must exist. Each Print
            ' attribute must be Boolean text for CBool.
            If Not IsNothing(XN_Section.SelectSingleNode("NetYTD")) Then
                XN_Ind_Reg = XN_Section.SelectSingleNode("NetYTD")
                If CBool(XN_Ind_Reg.Attributes("Print").Value) Then
                    sg_RowTop1 -= m_Font_PrData.GetHeight(PrArgs.Graphics)
                    .DrawString("Net Pay Year-to-Date:", m_Font_PrData, m_Brush_Black, ar_X(0), sg_RowTop1)
                    x_Amount = ar_X(2) - .MeasureString(XN_Ind_Reg.InnerText, m_Font_PrData).Width
                    .DrawString(XN_Ind_Reg.InnerText, m_Font_PrData, m_Brush_Black, x_Amount, sg_RowTop1)
                End If
            End If

            XN_Ind_Reg = XN_Section.SelectSingleNode("EndingDate")
            If CBool(XN_Ind_Reg.Attributes("Print").Value) Then
                sg_RowTop1 -= m_Font_PrData.GetHeight(PrArgs.Graphics)
                .DrawString("Period Ending:", m_Font_PrData, m_Brush_Black, ar_X(0), sg_RowTop1)
                x_Amount = ar_X(2) - .MeasureString(XN_Ind_Reg.InnerText, m_Font_PrData).Width
                .DrawString(XN_Ind_Reg.InnerText, m_Font_PrData, m_Brush_Black, x_Amount, sg_RowTop1)
            End If

            XN_Ind_Reg = XN_Section.SelectSingleNode("BeginningDate")
            If CBool(XN_Ind_Reg.Attributes("Print").Value) Then
                sg_RowTop1 -= m_Font_PrData.GetHeight(PrArgs.Graphics)
                .DrawString("Period Beginning:", m_Font_PrData, m_Brush_Black, ar_X(0), sg_RowTop1)
                x_Amount = ar_X(2) - .MeasureString(XN_Ind_Reg.InnerText, m_Font_PrData).Width
                .DrawString(XN_Ind_Reg.InnerText, m_Font_PrData, m_Brush_Black, x_Amount, sg_RowTop1)
            End If

            ' The top of the summary stack is the lower limit for the deduction rows.
            sg_MainTop = sg_RowTop1

            ' tax/deduction body labels
            sg_RowTop1 = y
            sg_RowTop2 = sg_RowTop1 + m_Font_PrData.GetHeight(PrArgs.Graphics)

            s_Data = "Tax/Deduction"
            .DrawString(s_Data, m_Font_PrData, m_Brush_Black, ar_X(0), sg_RowTop1)
            .DrawLine(m_Pen_Check, ar_X(0), sg_RowTop2, ar_X(0) + 125, sg_RowTop2)

            s_Data = "Amount"
            x_Amount = ar_X(1) - .MeasureString(s_Data, m_Font_PrData).Width
            .DrawString(s_Data, m_Font_PrData, m_Brush_Black, x_Amount, sg_RowTop1)
            .DrawLine(m_Pen_Check, ar_X(1) - 70, sg_RowTop2, ar_X(1), sg_RowTop2)

            s_Data = "Year"
            x_Year = ar_X(2) - .MeasureString(s_Data, m_Font_PrData).Width
            .DrawString(s_Data, m_Font_PrData, m_Brush_Black, x_Year, sg_RowTop1)
            .DrawLine(m_Pen_Check, ar_X(2) - 70, sg_RowTop2, ar_X(2), sg_RowTop2)

            ' determine if the company deductions fit below the totals
            i_WorkRows = CInt((sg_MainTop - sg_RowTop1) / m_Font_PrData.GetHeight(PrArgs.Graphics))
            ' CoDeds/Ded is counted first; XN_Ind_Deds is then replaced by Deds/Ded for the loop,
            ' and CoDeds is selected again when printed.
            XN_Ind_Deds = XN_Section.SelectNodes("CoDeds/Ded")
            i_CoDeds = XN_Ind_Deds.Count

            XN_Ind_Deds = XN_Section.SelectNodes("Deds/Ded")
            i_Deds = XN_Ind_Deds.Count + 2   ' total plus two lines

            ' Company deductions print only if they fit under the same rule as PrPayroll's fringes
            ' and the Section's PrintCoDed attribute is true.
            If (i_WorkRows - 1) >= (i_Deds + i_CoDeds) Then
                If CBool(XN_Section.Attributes("PrintCoDed").Value) Then
                    PrintCoSd = True
                Else
                    PrintCoSd = False
                End If
            Else
                PrintCoSd = False
            End If

            i_Amt = 0
            i_YTD = 0

            ' loop thru all of the deductions
            i_Switch = 2
            b_Other = False
            For Each XN_Ind_Reg In XN_Ind_Deds

                ' when the rows run out, add the rest into the other line
                If (i_Switch + 1) >= i_WorkRows And i_Deds <> i_WorkRows Then
                    ' Same folding rule as the income table: once rows run short, every remaining
                    ' deduction is summed into [Other], skipping non-numeric values.
                    b_Other = True
                    If IsNumeric(XN_Ind_Reg.Attributes("Amount").Value) Then
                        i_Amt += CDec(XN_Ind_Reg.Attributes("Amount").Value)
                    End If

                    If IsNumeric(XN_Ind_Reg.Attributes("YTD").Value) Then
                        i_YTD += CDec(XN_Ind_Reg.Attributes("YTD").Value)
                    End If
                Else
                    sg_RowTop1 += m_Font_PrData.GetHeight(PrArgs.Graphics)

                    ' print the deduction name
                    .DrawString(XN_Ind_Reg.InnerText, m_Font_PrData, m_Brush_Black, ar_X(0), sg_RowTop1)

                    ' print the deduction amount
                    s_Data = XN_Ind_Reg.Attributes("Amount").Value
                    x_Amount = ar_X(1) - .MeasureString(s_Data, m_Font_PrData).Width
                    .DrawString(s_Data, m_Font_PrData, m_Brush_Black, x_Amount, sg_RowTop1)

                    ' print the year-to-date amount
                    s_Data = XN_Ind_Reg.Attributes("YTD").Value
                    x_Year = ar_X(2) - .MeasureString(s_Data, m_Font_PrData).Width
                    .DrawString(s_Data, m_Font_PrData, m_Brush_Black, x_Year, sg_RowTop1)

                    i_Switch += 1
                End If

            Next XN_Ind_Reg

            ' print the other line
            If b_Other Then
                sg_RowTop1 += m_Font_PrData.GetHeight(PrArgs.Graphics)
                .DrawString("[Other]", m_Font_PrData, m_Brush_Black, ar_X(0), sg_RowTop1)

                ' The [Other] sums are formatted with two decimals. Printed rows keep the
                ' attribute text as stored.
                s_Data = Format(i_Amt, "0.00")
                x_Amount = ar_X(1) - .MeasureString(s_Data, m_Font_PrData).Width
                .DrawString(s_Data, m_Font_PrData, m_Brush_Black, x_Amount, sg_RowTop1)

                s_Data = Format(i_YTD, "0.00")
                x_Year = ar_X(2) - .MeasureString(s_Data, m_Font_PrData).Width
                .DrawString(s_Data, m_Font_PrData, m_Brush_Black, x_Year, sg_RowTop1)
            End If

            ' total line
            XN_Ind_Reg = XN_Section.SelectSingleNode("Totals")
            ' Totals reads Amount and YTD from the Totals node, one row below the last deduction
            ' or the [Other] row.
            sg_RowTop1 += m_Font_PrData.GetHeight(PrArgs.Graphics)

            .DrawString(" Totals:", m_Font_PrData, m_Brush_Black, ar_X(0), sg_RowTop1)

            s_Data = XN_Ind_Reg.Attributes("Amount").Value
            x_Amount = ar_X(1) - .MeasureString(s_Data, m_Font_PrData).Width
            .DrawString(s_Data, m_Font_PrData, m_Brush_Black, x_Amount, sg_RowTop1)

            s_Data = XN_Ind_Reg.Attributes("YTD").Value
            x_Year = ar_X(2) - .MeasureString(s_Data, m_Font_PrData).Width
            .DrawString(s_Data, m_Font_PrData, m_Brush_Black, x_Year, sg_RowTop1)

            ' company deductions
            If PrintCoSd Then
                ' Company deductions are drawn after Totals, one row each, with no folding.
                XN_Ind_Deds = XN_Section.SelectNodes("CoDeds/Ded")
                For Each XN_Ind_Reg In XN_Ind_Deds

                    sg_RowTop1 += m_Font_PrData.GetHeight(PrArgs.Graphics)

                    .DrawString(XN_Ind_Reg.InnerText, m_Font_PrData, m_Brush_Black, ar_X(0), sg_RowTop1)

                    s_Data = XN_Ind_Reg.Attributes("Amount").Value
                    x_Amount = ar_X(1) - .MeasureString(s_Data, m_Font_PrData).Width
                    .DrawString(s_Data, m_Font_PrData, m_Brush_Black, x_Amount, sg_RowTop1)

                    s_Data = XN_Ind_Reg.Attributes("YTD").Value
                    x_Year = ar_X(2) - .MeasureString(s_Data, m_Font_PrData).Width
                    .DrawString(s_Data, m_Font_PrData, m_Brush_Black, x_Year, sg_RowTop1)

                Next XN_Ind_Reg
            End If

        End With

    End Sub

    ''' <summary>
    ''' Form1099 version of PrPayroll without a leave table. It draws a Compensation heading and
    ''' Cmps/Cmp rows with the same folding into [Other], then Totals, then Fringes/Cmp rows when
    ''' everything fits.
    ''' </summary>
    Private Sub PrForm1099(ByVal XN_Section As XmlNode, ByVal x As Single, ByVal y As Single, ByVal sg_BaseWidth As Single, ByVal sg_BaseHeight As Single)
        Dim s_Data As String
        Dim x_Left As Single
        Dim x_Amount As Single
        Dim x_Year As Single
        Dim x_Hours As Single
        Dim x_Rate As Single
        Dim x_Leave As Single
        Dim x_Earn As Single
        Dim x_Used As Single
        Dim x_UsdY As Single
        Dim x_Blnc As Single
        Dim x_ULse As Single
        Dim i_WorkRows As Integer
        Dim i_Incs As Integer
        Dim i_Teds As Integer
        Dim PrintCoSd As Boolean

        Dim XN_Ind_Reg As XmlNode
        Dim XN_Ind_Teds As XmlNodeList
        Dim XN_Ind_Incs As XmlNodeList
        Dim XN_Ind_Lvs As XmlNodeList
        Dim i_Row As Integer
        Dim s_Name As String
        Dim ar_X(10) As Integer
        Dim bl_IsUOL As Boolean
        Dim sg_LeaseWidth As Single
        Dim sg_RowTop1 As Single
        Dim sg_RowTop2 As Single
        Dim sg_TopLvs As Single
        Dim sg_MainWidth As Single
        Dim sg_MainHeight As Single
        Dim sg_MainTop As Single
        Dim fn_SmallFont As Font
        Dim fn_TotalFont As Font


        Dim b_OK As Boolean
        Dim b_OtherLine As Boolean
        Dim b_OtherHrs As Boolean
        Dim b_OtherPc As Boolean
        Dim b_OtherSls As Boolean
        Dim i_Hrs As Decimal
        Dim i_Pcs As Decimal
        Dim i_Sls As Decimal
        Dim i_Amt As Decimal
        Dim i_YTD As Decimal
        Dim i_Switch As Integer
        Dim b_Income As Boolean
        Dim b_Line As Boolean
        Dim ms_Size As SizeF

        fn_SmallFont = m_Font_PrData

        sg_LeaseWidth = CSng(sg_BaseWidth * 0.6 * 0.98)
        sg_MainHeight = CSng(sg_BaseHeight * 0.98) - 40
        ' With no leave table, the lower limit is simply the bottom of the work area, y + 98% of
        ' BaseHeight - 40.
        sg_MainTop = y + sg_MainHeight

        With PrArgs.Graphics
            ar_X(0) = CInt(x)
            ar_X(1) = CInt(x) + CInt(sg_LeaseWidth * 0.4)
            ar_X(2) = CInt(x) + CInt(sg_LeaseWidth * 0.6)
            ar_X(3) = CInt(x) + CInt(sg_LeaseWidth * 0.8)
            ar_X(4) = CInt(x) + CInt(sg_LeaseWidth)

            ' income body labels
            sg_RowTop1 = y
            sg_RowTop2 = sg_RowTop1 + fn_SmallFont.GetHeight(PrArgs.Graphics)

            s_Data = "Compensation"
            .DrawString(s_Data, fn_SmallFont, m_Brush_Black, ar_X(0), sg_RowTop1)
            .DrawLine(m_Pen_Check, ar_X(0), sg_RowTop2, ar_X(0) + 100, sg_RowTop2)

            s_Data = XN_Section.Attributes("HoursMap").Value
            x_Hours = ar_X(1) - .MeasureString(s_Data, fn_SmallFont).Width
            .DrawString(s_Data, fn_SmallFont, m_Brush_Black, x_Hours, sg_RowTop1)
            .DrawLine(m_Pen_Check, ar_X(1) - 70, sg_RowTop2, ar_X(1), sg_RowTop2)

            s_Data = "Rate"
            x_Rate = ar_X(2) - .MeasureString(s_Data, fn_SmallFont).Width
            .DrawString(s_Data, fn_SmallFont, m_Brush_Black, x_Rate, sg_RowTop1)
            .DrawLine(m_Pen_Check, ar_X(2) - 70, sg_RowTop2, ar_X(2), sg_RowTop2)

            s_Data = "Amount"
            x_Amount = ar_X(3) - .MeasureString(s_Data, fn_SmallFont).Width
            .DrawString(s_Data, fn_SmallFont, m_Brush_Black, x_Amount, sg_RowTop1)
            .DrawLine(m_Pen_Check, ar_X(3) - 70, sg_RowTop2, ar_X(3), sg_RowTop2)

            s_Data = "Year"
            x_Year = ar_X(4) - .MeasureString(s_Data, fn_SmallFont).Width
            .DrawString(s_Data, fn_SmallFont, m_Brush_Black, x_Year, sg_RowTop1)
            .DrawLine(m_Pen_Check, ar_X(4) - 70, sg_RowTop2, ar_X(4), sg_RowTop2)

            ' determine if we need need to print the section on the same page as the total of the section
            i_WorkRows = CInt((sg_MainTop - sg_RowTop1) / fn_SmallFont.GetHeight(PrArgs.Graphics))
            ' Fringes/Cmp and Cmps/Cmp play the roles of the fringe and income lists. The fit test
            ' and the +2 for heading and Totals match PrPayroll.
            XN_Ind_Incs = XN_Section.SelectNodes("Fringes/Cmp")
            i_Incs = XN_Ind_Incs.Count

            XN_Ind_Teds = XN_Section.SelectNodes("Cmps/Cmp")
            i_Teds = XN_Ind_Teds.Count + 2   ' total plus two lines

            If (i_WorkRows - 1) >= (i_Teds + i_Incs) Then
                PrintCoSd = True
            Else
                PrintCoSd = False
            End If

            If PrintCoSd Then
                b_OK = True
            Else
                b_OK = False
            End If

            b_OtherLine = False
            b_OtherHrs = False
            b_OtherPc = False
            b_OtherSls = False

            ' total Inc lines and datas are determined
            i_Hrs = 0
            i_Pcs = 0
            i_Sls = 0
            i_Amt = 0
            i_YTD = 0

            ' loop thru all of the Inc indivs
            i_Switch = 2
            b_Income = False
            For Each XN_Ind_Reg In XN_Ind_Teds

                ' if printing Incs and not adding the other line and not the first line of Incs and not the last line of Teds then print the Ted line
                If (i_Switch + 1) >= i_WorkRows And i_Teds <> i_WorkRows Then
                    ' Folding matches PrPayroll: from the row where i_Switch + 1 reaches
                    ' i_WorkRows, quantities are summed by Calc, and amounts and YTD values are
                    ' summed when numeric.
                    b_Income = True
                    s_Data = XN_Ind_Reg.Attributes("Hours").Value
                    If IsNumeric(s_Data) Then
                        Select Case XN_Ind_Reg.Attributes("Calc").Value
                            Case "Hours"
                                i_Hrs += CDec(s_Data)
                                b_OtherHrs = True
                            Case "Pieces"
                                i_Pcs += CDec(s_Data)
                                b_OtherPc = True
                            Case "Sales"
                                i_Sls += CDec(s_Data)
                                b_OtherSls = True
                        End Select
                    End If

                    If IsNumeric(XN_Ind_Reg.Attributes("Amount").Value) Then
                        i_Amt += CDec(XN_Ind_Reg.Attributes("Amount").Value)
                    End If

                    If IsNumeric(XN_Ind_Reg.Attributes("YTD").Value) Then
                        i_YTD += CDec(XN_Ind_Reg.Attributes("YTD").Value)
                    End If

                Else
                    sg_RowTop1 += fn_SmallFont.GetHeight(PrArgs.Graphics)

                    ' print the Teds name
                    .DrawString(XN_Ind_Reg.InnerText, fn_SmallFont, m_Brush_Black, ar_X(0), sg_RowTop1)

                    ' print the Teds hours
                    s_Data = XN_Ind_Reg.Attributes("Hours").Value
                    x_Hours = ar_X(1) - .MeasureString(s_Data, fn_SmallFont).Width
                    .DrawString(s_Data, fn_SmallFont, m_Brush_Black, x_Hours, sg_RowTop1)

                    ' print the Teds rate
                    s_Data = XN_Ind_Reg.Attributes("Rate").Value
                    x_Rate = ar_X(2) - .MeasureString(s_Data, fn_SmallFont).Width
                    .DrawString(s_Data, fn_SmallFont, m_Brush_Black, x_Rate, sg_RowTop1)

                    ' print the Teds amount
                    s_Data = XN_Ind_Reg.Attributes("Amount").Value

                    x_Amount = ar_X(3) - .MeasureString(s_Data, fn_SmallFont).Width

                    .DrawString(s_Data, fn_SmallFont, m_Brush_Black, x_Amount, sg_RowTop1)

                    ' print the year-to-date amount on the right side of the stub
                    s_Data = XN_Ind_Reg.Attributes("YTD").Value
                    x_Year = ar_X(4) - .MeasureString(s_Data, fn_SmallFont).Width
                    .DrawString(s_Data, fn_SmallFont, m_Brush_Black, x_Year, sg_RowTop1)

                    i_Switch += 1
                End If

            Next XN_Ind_Reg

            ' print the total line
            If b_Income Then
                sg_RowTop1 += fn_SmallFont.GetHeight(PrArgs.Graphics)

                .DrawString("[Other]", fn_SmallFont, m_Brush_Black, ar_X(0), sg_RowTop1)

                s_Data = ""
                ' The [Other] quantity text follows the same override order, so every kind present
                ' appears, joined by "/".
                If b_OtherHrs Then s_Data = Format(i_Hrs, "0.00####")
                If b_OtherPc Then s_Data = Format(i_Pcs, "0.00####")
                If b_OtherSls Then s_Data = Format(i_Sls, "0.00")
                If b_OtherHrs And b_OtherPc Then s_Data = Format(i_Hrs, "0.00####") & "/" & Format(i_Pcs, "0.00####")
                If b_OtherHrs And b_OtherSls Then s_Data = Format(i_Hrs, "0.00####") & "/" & Format(i_Sls, "0.00")
                If b_OtherPc And b_OtherSls Then s_Data = Format(i_Pcs, "0.00####") & "/" & Format(i_Sls, "0.00")
                If b_OtherHrs And b_OtherPc And b_OtherSls Then s_Data = Format(i_Hrs, "0.00####") & "/" & Format(i_Pcs, "0.00####") & "/" & Format(i_Sls, "0.00")


                x_Hours = ar_X(1) - .MeasureString(s_Data, fn_SmallFont).Width
                .DrawString(s_Data, fn_SmallFont, m_Brush_Black, x_Hours, sg_RowTop1)

                ' print the total amount
                s_Data = Format(i_Amt, "0.00")
                x_Amount = ar_X(3) - .MeasureString(s_Data, fn_SmallFont).Width
                .DrawString(s_Data, fn_SmallFont, m_Brush_Black, x_Amount, sg_RowTop1)

                ' print the year-to-date amount on the right side of the stub
                s_Data = Format(i_YTD, "0.00")
                x_Year = ar_X(4) - .MeasureString(s_Data, fn_SmallFont).Width
                .DrawString(s_Data, fn_SmallFont, m_Brush_Black, x_Year, sg_RowTop1)
            End If

            ' total line
            XN_Ind_Reg = XN_Section.SelectSingleNode("Totals")
            ' Totals reads Hours, Amount and YTD from the Totals node; Rate stays blank.
            sg_RowTop1 += fn_SmallFont.GetHeight(PrArgs.Graphics)

            .DrawString(" Totals:", fn_SmallFont, m_Brush_Black, ar_X(0), sg_RowTop1)

            s_Data = XN_Ind_Reg.Attributes("Hours").Value
            x_Hours = ar_X(1) - .MeasureString(s_Data, fn_SmallFont).Width
            .DrawString(s_Data, fn_SmallFont, m_Brush_Black, x_Hours, sg_RowTop1)

            s_Data = XN_Ind_Reg.Attributes("Amount").Value
            x_Amount = ar_X(3) - .MeasureString(s_Data, fn_SmallFont).Width
            .DrawString(s_Data, fn_SmallFont, m_Brush_Black, x_Amount, sg_RowTop1)

            ' print the year-to-date total
            s_Data = XN_Ind_Reg.Attributes("YTD").Value
            x_Year = ar_X(4) - .MeasureString(s_Data, fn_SmallFont).Width
            .DrawString(s_Data, fn_SmallFont, m_Brush_Black, x_Year, sg_RowTop1)

            ' Fringe compensation rows print after Totals only when the fit test passed.
            If b_OK Then
                XN_Ind_Teds = XN_Section.SelectNodes("Fringes/Cmp")
                For Each XN_Ind_Reg In XN_Ind_Teds

                    sg_RowTop1 += fn_SmallFont.GetHeight(PrArgs.Graphics)

                    ' print the Teds name
                    .DrawString(XN_Ind_Reg.InnerText, fn_SmallFont, m_Brush_Black, ar_X(0), sg_RowTop1)

                    ' print the Teds hours
                    s_Data = XN_Ind_Reg.Attributes("Hours").Value
                    x_Hours = ar_X(1) - .MeasureString(s_Data, fn_SmallFont).Width
                    .DrawString(s_Data, fn_SmallFont, m_Brush_Black, x_Hours, sg_RowTop1)

                    ' print the Teds rate
                    s_Data = XN_Ind_Reg.Attributes("Rate").Value
                    x_Rate = ar_X(2) - .MeasureString(s_Data, fn_SmallFont).Width
                    .DrawString(s_Data, fn_SmallFont, m_Brush_Black, x_Rate, sg_RowTop1)

                    ' print the Teds amount
                    s_Data = XN_Ind_Reg.Attributes("Amount").Value
                    x_Amount = ar_X(3) - .MeasureString(s_Data, fn_SmallFont).Width
                    .DrawString(s_Data, fn_SmallFont, m_Brush_Black, x_Amount, sg_RowTop1)

                    ' print the year-to-date amount on the right side of the stub
                    s_Data = XN_Ind_Reg.Attributes("YTD").Value
                    x_Year = ar_X(4) - .MeasureString(s_Data, fn_SmallFont).Width
                    .DrawString(s_Data, fn_SmallFont, m_Brush_Black, x_Year, sg_RowTop1)

                Next XN_Ind_Reg
            End If

        End With

    End Sub

    ''' <summary>
    ''' Form1099 right-hand column, with x as its right edge. It works like PrHours but has no Net
    ''' Pay Year-to-Date row and no company rows, and its Taxs/Tax rows fold into [Other] when they
    ''' run out of room.
    ''' </summary>
    Private Sub PrHours1099(ByVal XN_Section As XmlNode, ByVal x As Single, ByVal y As Single, ByVal sg_BaseWidth As Single, ByVal sg_BaseHeight As Single)
        Dim b_Other As Boolean
        Dim i_Amt As Decimal
        Dim i_YTD As Decimal
        Dim ar_X(10) As Integer
        Dim i_Taxes As Integer
        Dim i_Switch As Integer
        Dim i_WorkRows As Integer
        Dim XN_Ind_Reg As XmlNode
        Dim XN_Ind_Taxs As XmlNodeList
        Dim s_Data As String
        Dim x_Amount As Single
        Dim x_Year As Single
        Dim sg_LeaseWidth As Single
        Dim sg_RowTop1 As Single
        Dim sg_RowTop2 As Single
        Dim sg_MainHeight As Single
        Dim sg_MainTop As Single

        ' Same column geometry as PrHours: names at x - 39.2% of the block width, amounts at x -
        ' 30% of that width, year values ending at x.
        sg_LeaseWidth = CSng(sg_BaseWidth * 0.4 * 0.98)
        sg_MainHeight = CSng(sg_BaseHeight * 0.98) - 40

        With PrArgs.Graphics
            ar_X(0) = CInt(x) - CInt(sg_LeaseWidth)
            ar_X(1) = CInt(x) - CInt(sg_LeaseWidth * 0.3)
            ar_X(2) = CInt(x)

            ' check amount line
            sg_RowTop1 = y + sg_MainHeight - m_Font_PrData.GetHeight(PrArgs.Graphics)

            ' This Check is on the bottom row, and the optional Direct Deposit and period rows
            ' stack upward from it.
            .DrawString("This Check:", m_Font_PrData, m_Brush_Black, ar_X(0), sg_RowTop1)
            s_Data = XN_Section.SelectSingleNode("CheckAmount").InnerText
            x_Amount = ar_X(2) - .MeasureString(s_Data, m_Font_PrData).Width
            .DrawString(s_Data, m_Font_PrData, m_Brush_Black, x_Amount, sg_RowTop1)

            ' direct deposit
            s_Data = XN_Section.SelectSingleNode("DirectDeposit").InnerText
            If IsNumeric(s_Data) Then
                If CDec(s_Data) <> 0 Then
                    sg_RowTop1 -= m_Font_PrData.GetHeight(PrArgs.Graphics)
                    .DrawString("Direct Deposit:", m_Font_PrData, m_Brush_Black, ar_X(0), sg_RowTop1)
                    x_Amount = ar_X(2) - .MeasureString(s_Data, m_Font_PrData).Width
                    .DrawString(s_Data, m_Font_PrData, m_Brush_Black, x_Amount, sg_RowTop1)
                End If
            End If

            XN_Ind_Reg = XN_Section.SelectSingleNode("EndingDate")
            If CBool(XN_Ind_Reg.Attributes("Print").Value) Then
                sg_RowTop1 -= m_Font_PrData.GetHeight(PrArgs.Graphics)
                .DrawString("Period Ending:", m_Font_PrData, m_Brush_Black, ar_X(0), sg_RowTop1)
                x_Amount = ar_X(2) - .MeasureString(XN_Ind_Reg.InnerText, m_Font_PrData).Width
                .DrawString(XN_Ind_Reg.InnerText, m_Font_PrData, m_Brush_Black, x_Amount, sg_RowTop1)
            End If

            XN_Ind_Reg = XN_Section.SelectSingleNode("BeginningDate")
            If CBool(XN_Ind_Reg.Attributes("Print").Value) Then
                sg_RowTop1 -= m_Font_PrData.GetHeight(PrArgs.Graphics)
                .DrawString("Period Beginning:", m_Font_PrData, m_Brush_Black, ar_X(0), sg_RowTop1)
                x_Amount = ar_X(2) - .MeasureString(XN_Ind_Reg.InnerText, m_Font_PrData).Width
                .DrawString(XN_Ind_Reg.InnerText, m_Font_PrData, m_Brush_Black, x_Amount, sg_RowTop1)
            End If

            ' The top of the summary stack limits how far the tax rows may run down.
            sg_MainTop = sg_RowTop1

            ' tax body labels
            sg_RowTop1 = y
            sg_RowTop2 = sg_RowTop1 + m_Font_PrData.GetHeight(PrArgs.Graphics)

            s_Data = "Tax/Deduction"
            .DrawString(s_Data, m_Font_PrData, m_Brush_Black, ar_X(0), sg_RowTop1)
            .DrawLine(m_Pen_Check, ar_X(0), sg_RowTop2, ar_X(0) + 125, sg_RowTop2)

            s_Data = "Amount"
            x_Amount = ar_X(1) - .MeasureString(s_Data, m_Font_PrData).Width
            .DrawString(s_Data, m_Font_PrData, m_Brush_Black, x_Amount, sg_RowTop1)
            .DrawLine(m_Pen_Check, ar_X(1) - 70, sg_RowTop2, ar_X(1), sg_RowTop2)

            s_Data = "Year"
            x_Year = ar_X(2) - .MeasureString(s_Data, m_Font_PrData).Width
            .DrawString(s_Data, m_Font_PrData, m_Brush_Black, x_Year, sg_RowTop1)
            .DrawLine(m_Pen_Check, ar_X(2) - 70, sg_RowTop2, ar_X(2), sg_RowTop2)

            ' Rows available between the tax heading and the summary stack, rounded by CInt.
            i_WorkRows = CInt((sg_MainTop - sg_RowTop1) / m_Font_PrData.GetHeight(PrArgs.Graphics))
            XN_Ind_Taxs = XN_Section.SelectNodes("Taxs/Tax")
            ' The tax count includes 2 for the heading and Totals rows, which the folding test
            ' compares against i_WorkRows.
            i_Taxes = XN_Ind_Taxs.Count + 2   ' total plus two lines

            i_Amt = 0
            i_YTD = 0

            ' loop thru all of the taxes
            i_Switch = 2
            b_Other = False
            For Each XN_Ind_Reg In XN_Ind_Taxs

                ' when the rows run out, add the rest into the other line
                If (i_Switch + 1) >= i_WorkRows And i_Taxes <> i_WorkRows Then
                    b_Other = True
                    ' Folded tax amounts that are not numbers are skipped, as in the other
                    ' tables.
                    If IsNumeric(XN_Ind_Reg.Attributes("Amount").Value) Then
                        i_Amt += CDec(XN_Ind_Reg.Attributes("Amount").Value)
                    End If
                    If IsNumeric(XN_Ind_Reg.Attributes("YTD").Value) Then
                        i_YTD += CDec(XN_Ind_Reg.Attributes("YTD").Value)
                    End If
                Else
                    sg_RowTop1 += m_Font_PrData.GetHeight(PrArgs.Graphics)

                    ' print the tax name
                    .DrawString(XN_Ind_Reg.InnerText, m_Font_PrData, m_Brush_Black, ar_X(0), sg_RowTop1)

                    ' print the tax amount
                    s_Data = XN_Ind_Reg.Attributes("Amount").Value
                    x_Amount = ar_X(1) - .MeasureString(s_Data, m_Font_PrData).Width
                    .DrawString(s_Data, m_Font_PrData, m_Brush_Black, x_Amount, sg_RowTop1)

                    ' print the year-to-date amount
                    s_Data = XN_Ind_Reg.Attributes("YTD").Value
                    x_Year = ar_X(2) - .MeasureString(s_Data, m_Font_PrData).Width
                    .DrawString(s_Data, m_Font_PrData, m_Brush_Black, x_Year, sg_RowTop1)

                    i_Switch += 1
                End If

            Next XN_Ind_Reg

            ' print the other line
            If b_Other Then
                ' The [Other] row appears only when at least one tax row was folded.
                sg_RowTop1 += m_Font_PrData.GetHeight(PrArgs.Graphics)
                .DrawString("[Other]", m_Font_PrData, m_Brush_Black, ar_X(0), sg_RowTop1)

                s_Data = Format(i_Amt, "0.00")
                x_Amount = ar_X(1) - .MeasureString(s_Data, m_Font_PrData).Width
                .DrawString(s_Data, m_Font_PrData, m_Brush_Black, x_Amount, sg_RowTop1)

                s_Data = Format(i_YTD, "0.00")
                x_Year = ar_X(2) - .MeasureString(s_Data, m_Font_PrData).Width
                .DrawString(s_Data, m_Font_PrData, m_Brush_Black, x_Year, sg_RowTop1)
            End If

            ' total line
            XN_Ind_Reg = XN_Section.SelectSingleNode("Totals")
            ' Totals reads Amount and YTD from the Totals node, which must exist.
            sg_RowTop1 += m_Font_PrData.GetHeight(PrArgs.Graphics)

            .DrawString(" Totals:", m_Font_PrData, m_Brush_Black, ar_X(0), sg_RowTop1)

            s_Data = XN_Ind_Reg.Attributes("Amount").Value
            x_Amount = ar_X(1) - .MeasureString(s_Data, m_Font_PrData).Width
            .DrawString(s_Data, m_Font_PrData, m_Brush_Black, x_Amount, sg_RowTop1)

            s_Data = XN_Ind_Reg.Attributes("YTD").Value
            x_Year = ar_X(2) - .MeasureString(s_Data, m_Font_PrData).Width
            .DrawString(s_Data, m_Font_PrData, m_Brush_Black, x_Year, sg_RowTop1)

        End With

    End Sub

    ''' <summary>
    ''' Draws a Deposit stub from XN_Section. It shows the payee address at x,y, a title, then one
    ''' line per Lines/Line, folding overflow lines into an Other row. Total Payment, an optional
    ''' Direct Deposit row, This Check and an optional memo follow below.
    ''' </summary>
    Private Sub PrDeposit(ByVal XN_Section As XmlNode, ByVal x As Single, ByVal y As Single, ByVal sg_BaseWidth As Single, ByVal sg_BaseHeight As Single)
        Dim s_Data As String
        Dim x_Left As Single
        Dim x_Amount As Single
        Dim x_Year As Single
        Dim i_WorkRows As Integer
        Dim i_Taxes As Integer
        Dim PrintCoTx As Boolean

        Dim XN_Ind_Reg As XmlNode

        Dim XN_Ind_Ind As XmlNodeList
        Dim i_Row As Integer
        Dim s_Name As String
        Dim ar_X(10) As Single
        Dim bt_ArX As Byte
        Dim bt_Width As Byte
        Dim bt_Rows As Byte
        Dim i_NameWidth As Integer
        Dim sg_LeaseWidth As Single
        Dim sg_RowTop1 As Single
        Dim sg_RowTop2 As Single
        Dim sg_TopLvs As Single
        Dim sg_MainWidth As Single
        Dim sg_MainHeight As Single
        Dim sg_MainTop As Single
        Dim fn_SmallFont As Font
        Dim fn_TotalFont As Font

        Dim cr_PrAddress As cPrAddress
        Dim i As Integer
        Dim b_OK As Boolean
        Dim b_OtherLine As Boolean
        Dim b_OtherHrs As Boolean
        Dim b_OtherPc As Boolean
        Dim b_OtherSls As Boolean
        Dim i_Hrs As Decimal
        Dim i_Pcs As Decimal
        Dim i_Sls As Decimal
        Dim i_Amt As Decimal
        Dim i_YTD As Decimal
        Dim i_Switch As Integer
        Dim b_Tax As Boolean
        Dim b_Line As Boolean
        Dim ms_Size As SizeF

        ' For BaseWidth 800 the width is 470.4, so amounts are right-aligned at x + 470. Titles
        ' and totals start at x + 30 and line names at x + 45.
        sg_LeaseWidth = CSng(sg_BaseWidth * 0.6 * 0.98)

        With PrArgs.Graphics
            ar_X(0) = CInt(x) + 30
            ar_X(1) = CInt(x) + CInt(sg_LeaseWidth * 0.4)
            ar_X(2) = CInt(x) + 45
            ar_X(3) = CInt(x) + CInt(sg_LeaseWidth)

            ' Pay to the order of
            sg_RowTop1 = y
            x_Left = x
            ' The payee lines start at y, each one data-font height below the last. A blank row is
            ' then left before the title.
            cr_PrAddress = New cPrAddress(XN_Section.SelectSingleNode("PayeeAddress"))
            For i = 0 To cr_PrAddress.Lines.GetUpperBound(0)
                .DrawString(cr_PrAddress.Lines(i), m_Font_PrData, m_Brush_Black, x_Left, sg_RowTop1)
                sg_RowTop1 += m_Font_PrData.GetHeight(PrArgs.Graphics)
            Next i

            ' title
            sg_RowTop1 += m_Font_PrData.GetHeight(PrArgs.Graphics)

            s_Data = XN_Section.SelectSingleNode("Title").InnerText
            .DrawString(s_Data, m_Font_PrData, m_Brush_Black, ar_X(0), sg_RowTop1)

            ' determine if we need need to print the section on the same page as the total of the section
            sg_MainHeight = CSng(sg_BaseHeight * 0.98) - 150
            ' Rows from the title down to y + 98% of BaseHeight - 150. With BaseHeight 350 that
            ' limit is y + 193, so a title at y + 75 with h = 15 gives 118 / 15 = 7.87, rounded to
            ' 8.
            i_WorkRows = CInt((y + sg_MainHeight - sg_RowTop1) / m_Font_PrData.GetHeight(PrArgs.Graphics))

            ' loop thru all of the Inc indivs
            i_Switch = 0
            b_Tax = False
            Dim dc_Amount As Decimal
            dc_Amount = 0
            For Each XN_Ind_Reg In XN_Section.SelectNodes("Lines/Line")
                i_Switch += 1
                ' if printing Incs and not adding the other line and not the first line of Incs and not the last line of Teds then print the Ted line
                If i_Switch > i_WorkRows Then
                    b_Tax = True
                    ' A folded line adds to Other only when its Amount is numeric and IsRefund is
                    ' false.
                    If IsNumeric(XN_Ind_Reg.Attributes("Amount").Value) AndAlso Not CBool(XN_Ind_Reg.Attributes("IsRefund").Value) Then
                        dc_Amount += CDec(XN_Ind_Reg.Attributes("Amount").Value)
                    End If
                Else
                    ' print the name
                    sg_RowTop1 += m_Font_PrData.GetHeight(PrArgs.Graphics)
                    .DrawString(XN_Ind_Reg.InnerText, m_Font_PrData, m_Brush_Black, ar_X(2), sg_RowTop1)

                    ' print the amount
                    s_Data = XN_Ind_Reg.Attributes("Amount").Value
                    x_Amount = ar_X(3) - .MeasureString(s_Data, m_Font_PrData).Width
                    .DrawString(s_Data, m_Font_PrData, m_Brush_Black, x_Amount, sg_RowTop1)

                    ' The "(Not in total)" note appears only on lines printed on their own. The
                    ' Other sum adds every folded numeric amount except those flagged
                    ' IsRefund.
                    If CBool(XN_Ind_Reg.Attributes("IsRefund").Value) Then
                        ' The refund note sits 10 units right of the amount column's right edge,
                        ' outside the column.
                        .DrawString("(Not in total)", m_Font_PrData, m_Brush_Black, ar_X(3) + 10, sg_RowTop1)
                    End If

                End If

            Next XN_Ind_Reg

            ' print the total line
            If b_Tax Then
                ' The Other row shows the folded sum with two decimals, aligned with the line
                ' amounts.
                sg_RowTop1 += m_Font_PrData.GetHeight(PrArgs.Graphics)
                .DrawString("Other", m_Font_PrData, m_Brush_Black, ar_X(2), sg_RowTop1)
                s_Data = Format(dc_Amount, "0.00")
                x_Amount = ar_X(3) - .MeasureString(s_Data, m_Font_PrData).Width
                .DrawString(s_Data, m_Font_PrData, m_Brush_Black, x_Amount, sg_RowTop1)
            End If

            ' Total Payment:
            sg_RowTop1 += m_Font_PrData.GetHeight(PrArgs.Graphics)
            ' Total Payment prints the Total node text as stored, right-aligned to the amount
            ' column.
            .DrawString("Total Payment:", m_Font_PrData, m_Brush_Black, ar_X(0), sg_RowTop1)
            s_Data = XN_Section.SelectSingleNode("Total").InnerText
            x_Amount = ar_X(3) - .MeasureString(s_Data, m_Font_PrData).Width
            .DrawString(s_Data, m_Font_PrData, m_Brush_Black, x_Amount, sg_RowTop1)

            ' direct deposit
            sg_RowTop1 += m_Font_PrData.GetHeight(PrArgs.Graphics)
            ' One row is skipped before the deposit check. Direct Deposit therefore lands two rows
            ' below Total Payment and This Check three; without a deposit, This Check is two rows
            ' below.
            s_Data = XN_Section.SelectSingleNode("DirectDeposit").InnerText
            If IsNumeric(s_Data) Then
                If CDec(s_Data) <> 0 Then
                    sg_RowTop1 += m_Font_PrData.GetHeight(PrArgs.Graphics)
                    .DrawString("Direct Deposit:", m_Font_PrData, m_Brush_Black, ar_X(0), sg_RowTop1)
                    x_Amount = ar_X(3) - .MeasureString(s_Data, m_Font_PrData).Width
                    .DrawString(s_Data, m_Font_PrData, m_Brush_Black, x_Amount, sg_RowTop1)
                End If
            End If

            ' This Check:
            sg_RowTop1 += m_Font_PrData.GetHeight(PrArgs.Graphics)
            .DrawString("This Check:", m_Font_PrData, m_Brush_Black, ar_X(0), sg_RowTop1)
            ' This Check shows the ThisCheck node text as stored.
            s_Data = XN_Section.SelectSingleNode("ThisCheck").InnerText
            x_Amount = ar_X(3) - .MeasureString(s_Data, m_Font_PrData).Width
            .DrawString(s_Data, m_Font_PrData, m_Brush_Black, x_Amount, sg_RowTop1)

            ' if memo exists add it on second line down
            s_Data = XN_Section.SelectSingleNode("Memo").InnerText
            ' The memo prints two rows below This Check at the block's left x, prefixed "Memo: ",
            ' only when it has non-blank text. The Memo node must exist.
            If s_Data.Trim.Length > 0 Then
                sg_RowTop1 += m_Font_PrData.GetHeight(PrArgs.Graphics) * 2
                .DrawString("Memo: " & s_Data, m_Font_PrData, m_Brush_Black, x, sg_RowTop1)
            End If

        End With

    End Sub

    ''' <summary>
    ''' Draws the Test stub placeholders: the income caption at (x, y) and the leave caption on the
    ''' last row of the area worked out from the third argument.
    ''' </summary>
    Private Sub PrTest(ByVal x As Single, ByVal y As Single, ByVal sg_BaseWidth As Single)
        Dim x_Text As Single
        Dim y_Text As Single
        Dim sg_MainWidth As Single
        Dim sg_MainHeight As Single
        Dim fn_SmallFont As Font

        ' Print passes the block height here. For 350 the area is 303 tall, so the leave caption
        ' starts one data-font height above y + 303.
        sg_MainHeight = CSng(sg_BaseWidth * 0.98) - 40

        With PrArgs.Graphics
            x_Text = x
            y_Text = y + sg_MainHeight - m_Font_PrData.GetHeight(PrArgs.Graphics)

            'lease print
            .DrawString("Leave Data Will Be Printed Here", m_Font_PrData, m_Brush_Black, x_Text, y_Text)
            'earn print
            x_Text = x
            y_Text = y
            .DrawString("Income Data Will Be Printed Here", m_Font_PrData, m_Brush_Black, x_Text, y_Text)

        End With

    End Sub

    ''' <summary>
    ''' Draws the Test right-hand column placeholder, with x as its right edge. It shows This Check
    ''' and the optional period rows stacked up from the bottom as in PrHours, plus a two-line
    ''' caption at the top.
    ''' </summary>
    Private Sub PrTestStub(ByVal XN_Section As XmlNode, ByVal x As Single, ByVal y As Single, ByVal sg_BaseWidth As Single, ByVal sg_BaseHeight As Single)
        Dim ar_X(10) As Integer
        Dim XN_Element As XmlNode
        Dim s_Data As String
        Dim x_Amount As Single
        Dim x_Year As Single

        Dim sg_LeaseWidth As Single
        Dim sg_RowTop1 As Single

        Dim sg_MainWidth As Single
        Dim sg_MainHeight As Single
        Dim sg_MainTop As Single

        ' Same column geometry as PrHours, so the placeholder lines up with a real Payroll column.
        sg_LeaseWidth = CSng(sg_BaseWidth * 0.4 * 0.98)
        sg_MainHeight = CSng(sg_BaseHeight * 0.98) - 40

        With PrArgs.Graphics
            ar_X(0) = CInt(x) - CInt(sg_LeaseWidth)
            ar_X(1) = CInt(x) - CInt(sg_LeaseWidth * 0.3)
            ar_X(2) = CInt(x)

            ' total line
            sg_RowTop1 = y + sg_MainHeight - m_Font_PrData.GetHeight(PrArgs.Graphics)

            ' This Check reads CheckAmount from the Section, and EndingDate and BeginningDate
            ' below must exist with Boolean Print attributes.
            .DrawString("This Check:", m_Font_PrData, m_Brush_Black, ar_X(0), sg_RowTop1)
            s_Data = XN_Section.SelectSingleNode("CheckAmount").InnerText
            x_Amount = ar_X(2) - .MeasureString(s_Data, m_Font_PrData).Width
            .DrawString(s_Data, m_Font_PrData, m_Brush_Black, x_Amount, sg_RowTop1)

            XN_Element = XN_Section.SelectSingleNode("EndingDate")
            If CBool(XN_Element.Attributes("Print").Value) Then
                sg_RowTop1 -= m_Font_PrData.GetHeight(PrArgs.Graphics)
                .DrawString("Period Ending:", m_Font_PrData, m_Brush_Black, ar_X(0), sg_RowTop1)
                x_Amount = ar_X(2) - .MeasureString(XN_Element.InnerText, m_Font_PrData).Width
                .DrawString(XN_Element.InnerText, m_Font_PrData, m_Brush_Black, x_Amount, sg_RowTop1)
            End If

            XN_Element = XN_Section.SelectSingleNode("BeginningDate")
            If CBool(XN_Element.Attributes("Print").Value) Then
                sg_RowTop1 -= m_Font_PrData.GetHeight(PrArgs.Graphics)
                .DrawString("Period Beginning:", m_Font_PrData, m_Brush_Black, ar_X(0), sg_RowTop1)
                x_Amount = ar_X(2) - .MeasureString(XN_Element.InnerText, m_Font_PrData).Width
                .DrawString(XN_Element.InnerText, m_Font_PrData, m_Brush_Black, x_Amount, sg_RowTop1)
            End If

            sg_RowTop1 = y
            ' The caption starts at the top of the column and takes two rows.
            .DrawString("Tax/Deduction Data Will", m_Font_PrData, m_Brush_Black, ar_X(0), sg_RowTop1)
            sg_RowTop1 += m_Font_PrData.GetHeight(PrArgs.Graphics)
            .DrawString("Be Printed Here", m_Font_PrData, m_Brush_Black, ar_X(0), sg_RowTop1)

        End With

    End Sub

    ''' <summary>
    ''' Word-wraps s_Message in the data font from (x, y). Lines break when the next word would pass
    ''' BaseWidth - 50 or after a word ending in CRLF, and drawing stops near the bottom of the
    ''' block.
    ''' </summary>
    Private Sub PrMessage(ByVal s_Message As String, ByVal x As Single, ByVal y As Single, ByVal sg_BaseWidth As Single, ByVal sg_BaseHeight As Single)
        Dim s_Search1 As String
        Dim s_Replace1 As String

        s_Search1 = Chr(13) & Chr(10) ' vbCrLf
        ' Each CRLF gets a trailing space, so Split, which breaks on spaces, leaves the CRLF at
        ' the end of the word before it. The check after the Select then forces a break there.
        s_Replace1 = Chr(13) & Chr(10) & " " ' vbCrLf & " "

        Dim s_Words() As String
        Dim i_Word As Integer
        Dim s_Line As String = ""

        Dim i_Rows As Integer
        Dim sg_MainWidth As Single
        Dim sg_MainHeight As Single
        Dim i_TextHeight As Integer

        Dim y_Print As Single
        Dim sg_Size As Single

        ' Usable line width is the block width less 50.
        sg_MainWidth = sg_BaseWidth - 50
        y_Print = y
        ' Row pitch is the data-font height rounded to a whole unit by CInt.
        i_TextHeight = CInt(m_Font_PrData.GetHeight(PrArgs.Graphics))

        With PrArgs.Graphics
            s_Message = Replace(s_Message, s_Search1, s_Replace1)
            s_Words = Split(s_Message)
            For i_Word = 0 To UBound(s_Words)

                Select Case i_Word
                    Case 0
                        ' The first word starts the line without being measured, so it is never
                        ' wrapped on its own.
                        s_Line = s_Words(0) & " "
                    Case Else
                        sg_Size = .MeasureString(s_Line & s_Words(i_Word), m_Font_PrData).Width

                        ' When the line plus the next word measures wider than the limit, the
                        ' pending line is drawn and a new one starts with that word. A single word
                        ' wider than the limit is still drawn whole.
                        If sg_Size > sg_MainWidth Then
                            .DrawString(s_Line, m_Font_PrData, m_Brush_Black, x, y_Print)
                            y_Print += i_TextHeight
                            s_Line = ""
                        End If

                        s_Line &= s_Words(i_Word) & " "

                End Select

                ' For example, "Hi" + CRLF + "There" becomes the words "Hi" + CRLF and "There".
                ' The first word's line is drawn and reset here, and "There" starts the next row.
                If Right(s_Words(i_Word), 2) = s_Search1 Then
                    .DrawString(s_Line, m_Font_PrData, m_Brush_Black, x, y_Print)
                    y_Print += i_TextHeight
                    s_Line = ""
                End If

                ' Words stop once the next row would start below y + BaseHeight - 50 - font
                ' height. The remaining words are dropped.
                If y_Print > y + sg_BaseHeight - 50 - m_Font_PrData.Height Then Exit For

            Next
            ' The line still pending when the loop ends is drawn here, including when the loop
            ' stopped on the height limit.
            .DrawString(s_Line, m_Font_PrData, m_Brush_Black, x, y_Print)

        End With

    End Sub

    ''' <summary>
    ''' Gives callers the document that Print updates with numbers and RmPrinted flags for remote
    ''' printed pages. Setting it changes which document later Print calls update.
    ''' </summary>
    Public Property NmXML() As XmlDocument
        Get
            Return m_NmXML
        End Get
        Set(ByVal Value As XmlDocument)
            m_NmXML = Value
        End Set
    End Property
End Class
