#Region "Namespace Imports"

Imports System.Xml
Imports RenbeTix.Print.RenbeTix.Support.cEnum

#End Region

''' <summary>
''' Invoice Report Structures, Enumerations, Variables, and Routines
''' </summary>
''' <remarks>This module is overridden by the client specific code file</remarks>
Public Class cPrBase

#Region "Structures, Enumerations, & Variables"

    ''' <summary>
    ''' Structure that contains that parameters for the report.
    ''' </summary>
    ''' <remarks></remarks>
    Public Structure PrArgsType

        Public Graphics As Drawing.Graphics
        Public RpXML As XmlNode
        Public Page As Integer
        Public IsDisplayed As Boolean ' True = Displayed, False = Printed
        Public IsRemote As Boolean ' True = Using Remote XML
        Public Form_Generate As Boolean ' Used with the Form
        Public Form_PrintLabelData As Boolean ' Used with the Form
        Public Form_PrintOtherData As Boolean ' Used with the Form
        ''' <summary>
        ''' Form offsets move LMargin and TMargin, and data offsets move LPos and TPos.
        ''' </summary>
        Public OffsetX_Data As Single ' X Offset for data
        Public OffsetY_Data As Single ' Y Offset for data
        Public OffsetX_Form As Single ' X Offset for the Form
        Public OffsetY_Form As Single ' Y Offset for the Form
        Public Shading As Integer ' Amount of shading
        Public FontFamily_OCRA As FontFamily ' Font used to print the OCR-A information
        Public FontFamily_MICR As FontFamily ' Font used to print the MICR information
        Public OutputType As Integer ' Output Type for the Report
        Public Blank As Boolean ' True = Print a blank Report, False = Print with data

    End Structure
#End Region

#Region "Declares"

    ''' <summary>
    ''' Standard layout variables
    ''' </summary>
    ''' <remarks></remarks>
    Protected Pr As PrArgsType
    Protected Permission As Boolean

    ''' <summary>
    ''' Variables converted from units on the XML file
    ''' </summary>
    ''' <remarks></remarks>
    Protected LMargin As Single
    Protected TMargin As Single
    Protected LPos As Single
    Protected TPos As Single
    Protected PageWidth As Single
    Protected PageHeight As Single
    ''' <summary>
    ''' LineWidth and LineHeight are spans measured from LPos and TPos, not end coordinates.
    ''' </summary>
    Protected LineWidth As Single
    Protected LineHeight As Single

    ''' <summary>
    ''' Font information for the Title
    ''' </summary>
    ''' <remarks></remarks>
    Protected TitleFont As Font
    ''' <summary>
    ''' Title lines are stacked by this Font.Height value.
    ''' </summary>
    Protected TitleHeight As Integer
    Protected HeaderVisible As Boolean = False

    ''' <summary>
    ''' Font information for the Title Header
    ''' </summary>
    ''' <remarks></remarks>
    Protected THeaderFont As Font
    Protected THeaderHeight As Integer
    Protected THeaderText As String

    ''' <summary>
    ''' Font information for the Heading
    ''' </summary>
    ''' <remarks></remarks>
    Protected HeadFont As Font
    Protected HeadHeight As Integer

    ''' <summary>
    ''' Font information for the Body
    ''' </summary>
    ''' <remarks></remarks>
    Protected BodyFont As Font
    Protected BodyHeight As Integer

    ''' <summary>
    ''' General graphic elements
    ''' </summary>
    ''' <remarks></remarks>
    Protected BodyBrush As Brush
    Protected BorderPen As Pen
    Protected DateFormatDefault As String
    Protected Const NumFormat_2D As String = "0.00"
    ''' <summary>
    ''' Negative values print in square brackets: -12.5 gives "[12.50]".
    ''' </summary>
    Protected Const NumFormat_AccountingPosNeg As String = "0.00;[0.00]"
    Protected Const NumFormat_AccountingNeg As String = "0.00;(0.00)"
    ''' <summary>
    ''' Shows two to six decimals: 1.5 gives "1.50" and 1.234567 gives "1.234567".
    ''' </summary>
    Protected Const NumFormat_6DP As String = "0.00####"
    ''' <summary>
    ''' The % is escaped, so the value is not multiplied by 100: 12.5 gives "12.50%".
    ''' </summary>
    Protected Const NumFormat_Percent As String = "#0.00####\%"
    ''' <summary>
    ''' 1234.5 gives "$1,234.50".
    ''' </summary>
    Protected Const NumFormat_CUS As String = "$#,##0.00"
    Protected Const NumFormat_CUS_0 As String = "$#,##0"

    ''' <summary>
    ''' Program identification constants
    ''' </summary>
    ''' <remarks></remarks>
    Protected Const This_Developer As String = "Jane Sample-Developer"
    Protected Const This_Program As String = "CA91E8F22D6ACD7D"
    Protected Const This_Date As Date = #1/1/1753#

#End Region


    ''' <summary>
    ''' Collects standard layout data used to create the report.
    ''' </summary>
    ''' <remarks></remarks>
    Protected Sub Prepare()

        ' Must run before Header, NoPermission, xyMove and any drawing that uses the fonts,
        ' BodyBrush or BorderPen, because these stay Nothing until set here.
        Dim TitleFontStyle As FontStyle
        Dim TitleSizeF As Single
        Dim MarginSize As Single
        Dim FontName As String

        ' Every node read here with .InnerText must exist, or SelectSingleNode returns Nothing
        ' and the read throws; only TitleHeader is checked first. The paths start with "//",
        ' so they search the whole document that RpXML belongs to and take the first match,
        ' not only nodes under RpXML. Permission text must convert to Boolean, such as "True",
        ' "False" or a number.
        Permission = Pr.RpXML.SelectSingleNode("//Permission").InnerText

        Dim TmpPaperSize As String = Pr.RpXML.SelectSingleNode("//Layout/PaperSize").InnerText 'Paper Size
        PageWidth = Pr.RpXML.SelectSingleNode("//Layout/PageWidth").InnerText 'Paper Width
        PageHeight = Pr.RpXML.SelectSingleNode("//Layout/PageHeight").InnerText 'Paper Height

        'Set left margin (the left edge of the page)
        MarginSize = Pr.RpXML.SelectSingleNode("//Layout/LeftMargin").InnerText 'Left Edge
        'Set left position (where all the data starts)
        If Pr.IsDisplayed = True Then
            LMargin = MarginSize + Pr.OffsetX_Form
            LPos = MarginSize + Pr.OffsetX_Data
        Else
            LMargin = MarginSize + Pr.OffsetX_Form - 25
            LPos = MarginSize + Pr.OffsetX_Data - 25
        End If

        'Set the line width (where all the data should end)
        LineWidth = PageWidth - MarginSize - CSng(Pr.RpXML.SelectSingleNode("//Layout/RightMargin").InnerText) 'Right Margin

        'Set top margin (the top edge of the page)
        MarginSize = Pr.RpXML.SelectSingleNode("//Layout/TopMargin").InnerText 'Top Edge
        'Set top position (where the first line starts...can be replaced with a header if desired)
        If Pr.IsDisplayed = True Then
            TMargin = MarginSize + Pr.OffsetY_Form
            TPos = MarginSize + Pr.OffsetY_Data
        Else
            TMargin = MarginSize + Pr.OffsetY_Form - 14
            TPos = MarginSize + Pr.OffsetY_Data - 14
        End If

        'Set the line height (basicly the largest spot that you want on a page)
        LineHeight = PageHeight - MarginSize - CSng(Pr.RpXML.SelectSingleNode("//Layout/BottomMargin").InnerText) ' Bottom Edge

        'Get the Font information for the Title
        FontName = Pr.RpXML.SelectSingleNode("//Layout/FontName_Title").InnerText
        TitleSizeF = Pr.RpXML.SelectSingleNode("//Layout/FontSize_Title").InnerText
        ' FontStyle is read the same way, as a number that may combine flags; for example 1 is
        ' Bold and 3 is Bold plus Italic.
        TitleFontStyle = CType(Pr.RpXML.SelectSingleNode("//Layout/FontStyle_Title").InnerText, FontStyle)
        TitleFont = New Font(FontName, TitleSizeF, TitleFontStyle)
        TitleHeight = TitleFont.Height

        'Get the Font information for the Title Header
        If IsNothing(Pr.RpXML.SelectSingleNode("//Layout/TitleHeader")) = False Then
            ' Only the exact text "True" turns the header on. HeaderVisible is only ever set
            ' to True here, so its False comes from the field initializer. When the header is
            ' off, THeaderFont and THeaderText are not set, and Header does not read them.
            If Pr.RpXML.SelectSingleNode("//Layout/TitleHeader/HeaderEnabled").InnerText = "True" Then
                HeaderVisible = True
                THeaderText = Pr.RpXML.SelectSingleNode("//Layout/TitleHeader/HeaderText").InnerText
                FontName = Pr.RpXML.SelectSingleNode("//Layout/TitleHeader/HeaderFontName").InnerText
                TitleSizeF = Pr.RpXML.SelectSingleNode("//Layout/TitleHeader/HeaderFontSize").InnerText
                TitleFontStyle = CType(Pr.RpXML.SelectSingleNode("//Layout/TitleHeader/HeaderFontStyle").InnerText, FontStyle)
                THeaderFont = New Font(FontName, TitleSizeF, TitleFontStyle)
                THeaderHeight = THeaderFont.Height
            End If
        End If

        'Get the Font information for the Heading
        FontName = Pr.RpXML.SelectSingleNode("//Layout/FontName_Heading").InnerText
        TitleSizeF = Pr.RpXML.SelectSingleNode("//Layout/FontSize_Heading").InnerText
        TitleFontStyle = CType(Pr.RpXML.SelectSingleNode("//Layout/FontStyle_Heading").InnerText, FontStyle)
        HeadFont = New Font(FontName, TitleSizeF, TitleFontStyle)
        HeadHeight = HeadFont.Height

        'Get the Font information for the Body
        FontName = Pr.RpXML.SelectSingleNode("//Layout/FontName_Body").InnerText
        TitleSizeF = Pr.RpXML.SelectSingleNode("//Layout/FontSize_Body").InnerText
        TitleFontStyle = CType(Pr.RpXML.SelectSingleNode("//Layout/FontStyle_Body").InnerText, FontStyle)
        BodyFont = New Font(FontName, TitleSizeF, TitleFontStyle)
        BodyHeight = BodyFont.Height

        'Get general graphic items
        BodyBrush = New SolidBrush(Color.Black)
        BorderPen = New Pen(Color.Black)
        DateFormatDefault = CStr(Pr.RpXML.SelectSingleNode("//Layout/DateFormat").InnerText)

    End Sub

    ''' <summary>
    ''' This function prints the title block at the top of the page
    ''' </summary>
    ''' <param name="ab_CompanyName">The top line to print on the report</param>
    ''' <param name="ab_Title">The report title</param>
    ''' <param name="ab_Period">The report period</param>
    ''' <returns>What position should the next data be started at on the page</returns>
    ''' <remarks></remarks>
    Protected Function Header(Optional ByVal ab_CompanyName As String = "" _
                        , Optional ByVal ab_Title As String = "" _
                        , Optional ByVal ab_Period As String = "") As Single

        ' Pr.Graphics and the layout fields from Prepare must already be set. The result is
        ' the Y at which the caller continues drawing.
        Dim TitleStyle As RpTitleStyle
        Dim IncludePageNumber As Boolean
        Dim IncludeDateStamp As Boolean
        Dim BrushLightGray As SolidBrush
        Dim BrushDarkGray As SolidBrush
        Dim BrushWhite As SolidBrush
        Dim sTitle As String
        Dim lf_TitleSize As Single
        Dim l_FontSmallest As Integer
        Dim l_TitleHeightSpacing As Single
        Dim col_X As Single
        Dim row_Y As Single
        Dim row_Y_Shift As Single
        Dim TitleLineHeight As Single
        Dim THeaderBoxHeight As Single
        Dim TitleFooterHeight As Single

        ' The TitleStyle text must be the numeric value of an RpTitleStyle member, because
        ' CType converts the string as a number and a member name fails. Any number without a
        ' matching Case draws the plain single box.
        TitleStyle = CType(Pr.RpXML.SelectSingleNode("//Layout/TitleStyle").InnerText, RpTitleStyle)
        IncludePageNumber = CBool(Pr.RpXML.SelectSingleNode("//Layout/IncludePageNumber").InnerText)
        IncludeDateStamp = CBool(Pr.RpXML.SelectSingleNode("//Layout/IncludeDateStamp").InnerText)

        'Color information
        BrushLightGray = New SolidBrush(Color.LightGray)
        BrushDarkGray = New SolidBrush(Color.DarkGray)
        BrushWhite = New SolidBrush(Color.White)

        'Build a small font that mathches the font used in the form
        lf_TitleSize = 10
        If TitleFont.Size < 10 Then
            lf_TitleSize = TitleFont.Size
        End If

        ' Only Italic is carried over from the title style; Bold, Underline and Strikeout are
        ' dropped.
        Dim FontStyleArialSmall As FontStyle
        If (TitleFont.Style And FontStyle.Italic) = FontStyle.Italic Then
            FontStyleArialSmall = FontStyle.Italic
        Else
            FontStyleArialSmall = FontStyle.Regular
        End If

        'Create the font to use for this page
        Dim FontArialSmall As Font
        ' Some font families lack a Regular or Italic face, and the Font constructor throws
        ' for them. The title's own style is known to work for this family because TitleFont
        ' was built with it.
        Try
            FontArialSmall = New Font(TitleFont.Name, lf_TitleSize, FontStyleArialSmall)
        Catch ex As Exception
            FontArialSmall = New Font(TitleFont.Name, lf_TitleSize, TitleFont.Style)
        End Try

        l_FontSmallest = FontArialSmall.Height

        'Set the lines based on the title and subtitle
        'First set the lines based on the variables, if the variables are empty
        'then set them to the XML file data (the file data should be set)
        If ab_CompanyName = "" Then
            'Set it to the Company name
            ab_CompanyName = CStr(Pr.RpXML.SelectSingleNode("//Company/Name").InnerText)
        End If
        ' Passing "None" blanks the title or period line, while an empty string takes the text
        ' from the XML; those nodes are read only in the empty case. The company name has no
        ' "None" option, so an empty one always comes from //Company/Name.
        If ab_Title = "None" Then
            ab_Title = ""
        ElseIf ab_Title = "" Then
            ab_Title = CStr(Pr.RpXML.SelectSingleNode("//Title").InnerText)
        End If
        If ab_Period = "None" Then
            ab_Period = ""
        ElseIf ab_Period = "" Then
            ab_Period = CStr(Pr.RpXML.SelectSingleNode("//ReportPeriod/Display").InnerText)
        End If
        With Pr.Graphics

            'Get the sizes of the components
            'Determine the spacing for each row
            l_TitleHeightSpacing = TitleHeight * 3 + 10

            'Set the height for the Title Header
            If HeaderVisible = True Then
                ' When the header is off this stays 0.
                THeaderBoxHeight = THeaderHeight + 10
            End If

            'Select the title style
            Select Case TitleStyle
                Case RpTitleStyle.BoxDouble

                    ' Header and title each get an outer box and an inner box inset by 3. The
                    ' title box starts at TPos + 5 + THeaderBoxHeight, leaving 5 between the
                    ' two boxes, and the text sits 8 inside the outer edge.
                    If HeaderVisible = True Then
                        .DrawRectangle(BorderPen, LPos, TPos, LineWidth, THeaderBoxHeight)
                        .DrawRectangle(BorderPen, LPos + 3, TPos + 3, LineWidth - 6, THeaderBoxHeight - 6)
                        col_X = LPos + 8 + (((LineWidth) / 2) - (.MeasureString(THeaderText, THeaderFont).Width / 2))
                        row_Y = TPos + 8
                        .DrawString(THeaderText, THeaderFont, BodyBrush, col_X, row_Y)
                        .DrawRectangle(BorderPen, LPos, row_Y + THeaderBoxHeight - 3, LineWidth, l_TitleHeightSpacing)
                        .DrawRectangle(BorderPen, LPos + 3, row_Y + THeaderBoxHeight, LineWidth - 6, l_TitleHeightSpacing - 6)
                        col_X = LPos + 8
                        row_Y += THeaderBoxHeight + 5
                        TitleLineHeight = 8
                        TitleFooterHeight = THeaderBoxHeight + 13
                        row_Y_Shift = 15
                    Else
                        .DrawRectangle(BorderPen, LPos, TPos, LineWidth, l_TitleHeightSpacing)
                        .DrawRectangle(BorderPen, LPos + 3, TPos + 3, LineWidth - 6, l_TitleHeightSpacing - 6)
                        col_X = LPos + 8
                        row_Y = TPos + 8
                        TitleLineHeight = 8
                        TitleFooterHeight = 8
                        row_Y_Shift = 10
                    End If

                    .DrawString(ab_CompanyName, TitleFont, BodyBrush, col_X, row_Y)
                    row_Y = row_Y + TitleHeight
                    .DrawString(ab_Title, TitleFont, BodyBrush, col_X, row_Y)
                    row_Y = row_Y + TitleHeight
                    .DrawString(ab_Period, TitleFont, BodyBrush, col_X, row_Y)

                Case RpTitleStyle.BoxShadow

                    If HeaderVisible = True Then

                        ' The dark shadow is drawn first, offset 10 right and 10 down, and the
                        ' face fill then paints over all of it except the right and bottom
                        ' strip; reversing the order hides the shadow. The boxes are LineWidth
                        ' - 10 wide so that the shadow ends at LPos + LineWidth.
                        .FillRectangle(BrushDarkGray, LPos + 10, TPos + 10, LineWidth - 10, THeaderBoxHeight)
                        .FillRectangle(BrushWhite, LPos, TPos, LineWidth - 10, THeaderBoxHeight)
                        .DrawRectangle(BorderPen, LPos, TPos, LineWidth - 10, THeaderBoxHeight)
                        col_X = LPos + 5 + (((LineWidth - 10) / 2) - (.MeasureString(THeaderText, THeaderFont).Width / 2))
                        row_Y = TPos + 5
                        .DrawString(THeaderText, THeaderFont, BodyBrush, col_X, row_Y)
                        .FillRectangle(BrushDarkGray, LPos + 10, row_Y + THeaderBoxHeight + 10, LineWidth - 10, l_TitleHeightSpacing)
                        .FillRectangle(BrushWhite, LPos, row_Y + THeaderBoxHeight, LineWidth - 10, l_TitleHeightSpacing)
                        .DrawRectangle(BorderPen, LPos, row_Y + THeaderBoxHeight, LineWidth - 10, l_TitleHeightSpacing)
                        col_X = LPos + 5
                        row_Y += THeaderBoxHeight + 5
                        TitleLineHeight = 15
                        TitleFooterHeight = THeaderBoxHeight + 10
                        row_Y_Shift = 25

                    Else
                        .FillRectangle(BrushDarkGray, LPos + 10, TPos + 10, LineWidth - 10, l_TitleHeightSpacing)
                        .FillRectangle(BrushWhite, LPos, TPos, LineWidth - 10, l_TitleHeightSpacing)
                        .DrawRectangle(BorderPen, LPos, TPos, LineWidth - 10, l_TitleHeightSpacing)
                        col_X = LPos + 5
                        row_Y = TPos + 5
                        TitleLineHeight = 15
                        TitleFooterHeight = 5
                        row_Y_Shift = 20
                    End If

                    .DrawString(ab_CompanyName, TitleFont, BodyBrush, col_X, row_Y)
                    row_Y = row_Y + TitleHeight
                    .DrawString(ab_Title, TitleFont, BodyBrush, col_X, row_Y)
                    row_Y = row_Y + TitleHeight
                    .DrawString(ab_Period, TitleFont, BodyBrush, col_X, row_Y)

                Case RpTitleStyle.GrayBox

                    If HeaderVisible = True Then
                        ' The fill goes first because a fill drawn after the border would
                        ' cover its top and left lines.
                        .FillRectangle(BrushLightGray, LPos, TPos, LineWidth, THeaderBoxHeight)
                        .DrawRectangle(BorderPen, LPos, TPos, LineWidth, THeaderBoxHeight)
                        col_X = LPos + 5 + (((LineWidth) / 2) - (.MeasureString(THeaderText, THeaderFont).Width / 2))
                        row_Y = TPos + 5
                        .DrawString(THeaderText, THeaderFont, BodyBrush, col_X, row_Y)
                        .FillRectangle(BrushLightGray, LPos, row_Y + THeaderBoxHeight, LineWidth, l_TitleHeightSpacing)
                        .DrawRectangle(BorderPen, LPos, row_Y + THeaderBoxHeight, LineWidth, l_TitleHeightSpacing)
                        col_X = LPos + 5
                        row_Y += THeaderBoxHeight + 5
                        TitleLineHeight = 5
                        TitleFooterHeight = THeaderBoxHeight + 10
                        row_Y_Shift = 15
                    Else
                        .FillRectangle(BrushLightGray, LPos, TPos, LineWidth, l_TitleHeightSpacing)
                        .DrawRectangle(BorderPen, LPos, TPos, LineWidth, l_TitleHeightSpacing)
                        col_X = LPos + 5
                        row_Y = TPos + 5
                        TitleLineHeight = 5
                        TitleFooterHeight = 5
                        row_Y_Shift = 10
                    End If

                    .DrawString(ab_CompanyName, TitleFont, BodyBrush, col_X, row_Y)
                    row_Y = row_Y + TitleHeight
                    .DrawString(ab_Title, TitleFont, BodyBrush, col_X, row_Y)
                    row_Y = row_Y + TitleHeight
                    .DrawString(ab_Period, TitleFont, BodyBrush, col_X, row_Y)

                Case RpTitleStyle.GrayBoxDouble

                    If HeaderVisible = True Then
                        .FillRectangle(BrushLightGray, LPos, TPos, LineWidth, THeaderBoxHeight)
                        .DrawRectangle(BorderPen, LPos, TPos, LineWidth, THeaderBoxHeight)
                        .DrawRectangle(BorderPen, LPos + 3, TPos + 3, LineWidth - 6, THeaderBoxHeight - 6)
                        col_X = LPos + 8 + (((LineWidth) / 2) - (.MeasureString(THeaderText, THeaderFont).Width / 2))
                        row_Y = TPos + 8
                        .DrawString(THeaderText, THeaderFont, BodyBrush, col_X, row_Y)
                        .FillRectangle(BrushLightGray, LPos, row_Y + THeaderBoxHeight - 3, LineWidth, l_TitleHeightSpacing)
                        .DrawRectangle(BorderPen, LPos, row_Y + THeaderBoxHeight - 3, LineWidth, l_TitleHeightSpacing)
                        .DrawRectangle(BorderPen, LPos + 3, row_Y + THeaderBoxHeight, LineWidth - 6, l_TitleHeightSpacing - 6)
                        col_X = LPos + 8
                        row_Y += THeaderBoxHeight + 5
                        TitleLineHeight = 8
                        TitleFooterHeight = THeaderBoxHeight + 13
                        row_Y_Shift = 15
                    Else
                        .FillRectangle(BrushLightGray, LPos, TPos, LineWidth, l_TitleHeightSpacing)
                        .DrawRectangle(BorderPen, LPos, TPos, LineWidth, l_TitleHeightSpacing)
                        .DrawRectangle(BorderPen, LPos + 3, TPos + 3, LineWidth - 6, l_TitleHeightSpacing - 6)
                        col_X = LPos + 8
                        row_Y = TPos + 8
                        TitleLineHeight = 8
                        TitleFooterHeight = 8
                        row_Y_Shift = 10
                    End If

                    .DrawString(ab_CompanyName, TitleFont, BodyBrush, col_X, row_Y)
                    row_Y = row_Y + TitleHeight
                    .DrawString(ab_Title, TitleFont, BodyBrush, col_X, row_Y)
                    row_Y = row_Y + TitleHeight
                    .DrawString(ab_Period, TitleFont, BodyBrush, col_X, row_Y)

                Case RpTitleStyle.GrayBoxShadow

                    If HeaderVisible = True Then

                        ' Same layout as BoxShadow, with a light gray face in place of white.
                        .FillRectangle(BrushDarkGray, LPos + 10, TPos + 10, LineWidth - 10, THeaderBoxHeight)
                        .FillRectangle(BrushLightGray, LPos, TPos, LineWidth - 10, THeaderBoxHeight)
                        .DrawRectangle(BorderPen, LPos, TPos, LineWidth - 10, THeaderBoxHeight)
                        col_X = LPos + 5 + (((LineWidth - 10) / 2) - (.MeasureString(THeaderText, THeaderFont).Width / 2))
                        row_Y = TPos + 5
                        .DrawString(THeaderText, THeaderFont, BodyBrush, col_X, row_Y)
                        .FillRectangle(BrushDarkGray, LPos + 10, row_Y + THeaderBoxHeight + 10, LineWidth - 10, l_TitleHeightSpacing)
                        .FillRectangle(BrushLightGray, LPos, row_Y + THeaderBoxHeight, LineWidth - 10, l_TitleHeightSpacing)
                        .DrawRectangle(BorderPen, LPos, row_Y + THeaderBoxHeight, LineWidth - 10, l_TitleHeightSpacing)
                        col_X = LPos + 5
                        row_Y += THeaderBoxHeight + 5
                        TitleLineHeight = 15
                        TitleFooterHeight = THeaderBoxHeight + 10
                        row_Y_Shift = 25

                    Else
                        .FillRectangle(BrushDarkGray, LPos + 10, TPos + 10, LineWidth - 10, l_TitleHeightSpacing)
                        .FillRectangle(BrushLightGray, LPos, TPos, LineWidth - 10, l_TitleHeightSpacing)
                        .DrawRectangle(BorderPen, LPos, TPos, LineWidth - 10, l_TitleHeightSpacing)
                        col_X = LPos + 5
                        row_Y = TPos + 5
                        TitleLineHeight = 15
                        TitleFooterHeight = 5
                        row_Y_Shift = 20
                    End If

                    .DrawString(ab_CompanyName, TitleFont, BodyBrush, col_X, row_Y)
                    row_Y = row_Y + TitleHeight
                    .DrawString(ab_Title, TitleFont, BodyBrush, col_X, row_Y)
                    row_Y = row_Y + TitleHeight
                    .DrawString(ab_Period, TitleFont, BodyBrush, col_X, row_Y)

                Case RpTitleStyle.Classic

                    If HeaderVisible = True Then
                        ' The classic styles draw no box. Each line is centred across
                        ' LineWidth by taking half its measured width off the middle. An empty
                        ' title or period measures 0 wide and draws nothing.
                        col_X = LPos + ((LineWidth / 2) - (.MeasureString(THeaderText, THeaderFont).Width / 2))
                        row_Y = TPos
                        .DrawString(THeaderText, THeaderFont, BodyBrush, col_X, row_Y)
                        row_Y += THeaderBoxHeight + 5
                        col_X = LPos + ((LineWidth / 2) - (.MeasureString(ab_CompanyName, TitleFont).Width / 2))
                        TitleLineHeight = 0
                        TitleFooterHeight = THeaderBoxHeight + 5
                        row_Y_Shift = 5
                    Else
                        row_Y = TPos
                        col_X = LPos + ((LineWidth / 2) - (.MeasureString(ab_CompanyName, TitleFont).Width / 2))
                        TitleLineHeight = 0
                        TitleFooterHeight = 0
                        row_Y_Shift = 0
                    End If

                    .DrawString(ab_CompanyName, TitleFont, BodyBrush, col_X, row_Y)
                    row_Y = row_Y + TitleHeight
                    col_X = LPos + ((LineWidth / 2) - (.MeasureString(ab_Title, TitleFont).Width / 2))
                    .DrawString(ab_Title, TitleFont, BodyBrush, col_X, row_Y)
                    row_Y = row_Y + TitleHeight
                    col_X = LPos + ((LineWidth / 2) - (.MeasureString(ab_Period, TitleFont).Width / 2))
                    .DrawString(ab_Period, TitleFont, BodyBrush, col_X, row_Y)

                Case RpTitleStyle.ClassicLine

                    If HeaderVisible = True Then
                        col_X = LPos + ((LineWidth / 2) - (.MeasureString(THeaderText, THeaderFont).Width / 2))
                        row_Y = TPos
                        .DrawString(THeaderText, THeaderFont, BodyBrush, col_X, row_Y)
                        ' The rule sits 2 below the header text, and the company line starts
                        ' 13 below the rule.
                        .DrawLine(BorderPen, LPos, row_Y + THeaderHeight + 2, LPos + LineWidth, row_Y + THeaderHeight + 2)
                        row_Y += THeaderBoxHeight + 5
                        col_X = LPos + ((LineWidth / 2) - (.MeasureString(ab_CompanyName, TitleFont).Width / 2))
                        TitleLineHeight = 0
                        TitleFooterHeight = THeaderBoxHeight + 5
                        row_Y_Shift = 5
                    Else
                        row_Y = TPos
                        col_X = LPos + ((LineWidth / 2) - (.MeasureString(ab_CompanyName, TitleFont).Width / 2))
                        TitleLineHeight = 0
                        TitleFooterHeight = 0
                        row_Y_Shift = 0
                    End If

                    .DrawString(ab_CompanyName, TitleFont, BodyBrush, col_X, row_Y)
                    row_Y = row_Y + TitleHeight
                    col_X = LPos + ((LineWidth / 2) - (.MeasureString(ab_Title, TitleFont).Width / 2))
                    .DrawString(ab_Title, TitleFont, BodyBrush, col_X, row_Y)
                    row_Y = row_Y + TitleHeight
                    col_X = LPos + ((LineWidth / 2) - (.MeasureString(ab_Period, TitleFont).Width / 2))
                    .DrawString(ab_Period, TitleFont, BodyBrush, col_X, row_Y)
                    row_Y = row_Y + TitleHeight
                    ' The closing rule sits 2 below the period line.
                    .DrawLine(BorderPen, LPos, row_Y + 2, LPos + LineWidth, row_Y + 2)

                Case RpTitleStyle.ClassicDoubleLine

                    If HeaderVisible = True Then
                        .DrawLine(BorderPen, LPos, TPos, LPos + LineWidth, TPos)
                        .DrawLine(BorderPen, LPos, TPos + 3, LPos + LineWidth, TPos + 3)
                        row_Y = TPos + 10
                        col_X = LPos + ((LineWidth / 2) - (.MeasureString(THeaderText, THeaderFont).Width / 2))
                        .DrawString(THeaderText, THeaderFont, BodyBrush, col_X, row_Y)
                        .DrawLine(BorderPen, LPos, row_Y + THeaderHeight + 2, LPos + LineWidth, row_Y + THeaderHeight + 2)
                        ' Rules come in pairs 3 apart, one pair above and one below the header
                        ' text. The header text starts 10 below TPos, under the top pair.
                        .DrawLine(BorderPen, LPos, row_Y + THeaderHeight + 5, LPos + LineWidth, row_Y + THeaderHeight + 5)
                        row_Y += THeaderBoxHeight + 2
                        col_X = LPos + ((LineWidth / 2) - (.MeasureString(ab_CompanyName, TitleFont).Width / 2))
                        TitleLineHeight = 0
                        TitleFooterHeight = THeaderBoxHeight + 12
                        row_Y_Shift = 17
                    Else
                        row_Y = TPos
                        .DrawLine(BorderPen, LPos, row_Y, LPos + LineWidth, row_Y)
                        .DrawLine(BorderPen, LPos, row_Y + 3, LPos + LineWidth, row_Y + 3)
                        row_Y = row_Y + 7
                        col_X = LPos + ((LineWidth / 2) - (.MeasureString(ab_CompanyName, TitleFont).Width / 2))
                        TitleLineHeight = 0
                        TitleFooterHeight = 7
                        row_Y_Shift = 12
                    End If

                    .DrawString(ab_CompanyName, TitleFont, BodyBrush, col_X, row_Y)
                    row_Y = row_Y + TitleHeight
                    col_X = LPos + ((LineWidth / 2) - (.MeasureString(ab_Title, TitleFont).Width / 2))
                    .DrawString(ab_Title, TitleFont, BodyBrush, col_X, row_Y)
                    row_Y = row_Y + TitleHeight
                    col_X = LPos + ((LineWidth / 2) - (.MeasureString(ab_Period, TitleFont).Width / 2))
                    .DrawString(ab_Period, TitleFont, BodyBrush, col_X, row_Y)
                    row_Y = row_Y + TitleHeight
                    .DrawLine(BorderPen, LPos, row_Y + 2, LPos + LineWidth, row_Y + 2)
                    .DrawLine(BorderPen, LPos, row_Y + 5, LPos + LineWidth, row_Y + 5)

                ' The plain single box, also used for any TitleStyle value not listed above.
                Case Else

                    If HeaderVisible = True Then
                        .DrawRectangle(BorderPen, LPos, TPos, LineWidth, THeaderBoxHeight)
                        col_X = LPos + 5 + (((LineWidth) / 2) - (.MeasureString(THeaderText, THeaderFont).Width / 2))
                        row_Y = TPos + 5
                        .DrawString(THeaderText, THeaderFont, BodyBrush, col_X, row_Y)
                        .DrawRectangle(BorderPen, LPos, row_Y + THeaderBoxHeight, LineWidth, l_TitleHeightSpacing)
                        col_X = LPos + 5
                        row_Y += THeaderBoxHeight + 5
                        TitleLineHeight = 5
                        TitleFooterHeight = THeaderBoxHeight + 10
                        row_Y_Shift = 15
                    Else
                        .DrawRectangle(BorderPen, LPos, TPos, LineWidth, l_TitleHeightSpacing)
                        col_X = LPos + 5
                        row_Y = TPos + 5
                        TitleLineHeight = 5
                        TitleFooterHeight = 5
                        row_Y_Shift = 10
                    End If

                    .DrawString(ab_CompanyName, TitleFont, BodyBrush, col_X, row_Y)
                    row_Y = row_Y + TitleHeight
                    .DrawString(ab_Title, TitleFont, BodyBrush, col_X, row_Y)
                    row_Y = row_Y + TitleHeight
                    .DrawString(ab_Period, TitleFont, BodyBrush, col_X, row_Y)

            End Select

            'Date and Page number are printed at the right side of the title (it overwrites the underlying paper)
            col_X = LPos + LineWidth - TitleLineHeight
            row_Y = TPos + TitleFooterHeight

            If IncludePageNumber = True Then
                'Print Page #
                sTitle = "Page: " & Pr.Page
                ' Right-aligned, so the text ends at col_X.
                .DrawString(sTitle, FontArialSmall, BodyBrush, col_X - .MeasureString(sTitle, FontArialSmall).Width, row_Y)
                row_Y = row_Y + l_FontSmallest

            End If
            If IncludeDateStamp = True Then
                'Print Last Change Date
                sTitle = Format(CDate(Pr.RpXML.SelectSingleNode("//Layout/DateStamp").InnerText), Me.DateFormatDefault)
                .DrawString(sTitle, FontArialSmall, BodyBrush, col_X - .MeasureString(sTitle, FontArialSmall).Width, row_Y)
                row_Y = row_Y + l_FontSmallest

                'Print Last Change Time
                sTitle = Pr.RpXML.SelectSingleNode("//Layout/TimeStamp").InnerText
                .DrawString(sTitle, FontArialSmall, BodyBrush, col_X - .MeasureString(sTitle, FontArialSmall).Width, row_Y)
            End If

        End With

        'Clean up resources
        BrushWhite.Dispose()
        BrushLightGray.Dispose()
        BrushDarkGray.Dispose()
        FontArialSmall.Dispose()

        'Return the next position for printing on the page
        If HeaderVisible = True Then
            ' The returned Y keeps the caller clear of the title block. For boxed and
            ' double-line styles it lands 10 units below the lowest box, shadow or rule drawn.
            ' Example for BoxShadow with the header on: the title box starts at TPos + 5 +
            ' THeaderBoxHeight and its shadow ends 10 lower, so a row_Y_Shift of 25 leaves 10
            ' units clear. ClassicLine leaves 8 below its closing rule. Changing any offset
            ' inside a style needs the matching row_Y_Shift changed as well.
            Return TPos + l_TitleHeightSpacing + THeaderBoxHeight + row_Y_Shift
        Else
            Return TPos + l_TitleHeightSpacing + row_Y_Shift
        End If

    End Function

    ''' <summary>
    ''' When the user does not have permission to print this report
    ''' </summary>
    ''' <param name="ab_X">X Coordinate on the paper</param>
    ''' <param name="ab_Y">Y Coordinate on the paper</param>
    ''' <remarks></remarks>
    Protected Sub NoPermission(ByVal ab_X As Single, ByVal ab_Y As Single)

        Dim ls_No_Permission As String

        ls_No_Permission = "No Permission"
        ' Uses HeadFont and BodyBrush, so Prepare must have run first.
        Pr.Graphics.DrawString(ls_No_Permission, HeadFont, BodyBrush, ab_X, ab_Y)

    End Sub

    ''' <summary>
    ''' Function that checks the string passed to it and will
    ''' reduce the length until it fits the device size.
    ''' </summary>
    ''' <param name="ab_String">The string to be checked</param>
    ''' <param name="ab_Length">The length device size</param>
    ''' <param name="ab_Font">The font to be used while checking</param>
    ''' <returns>The data with any overages removed</returns>
    ''' <remarks></remarks>
    Protected Function ReduceDataToFitSize(ByVal ab_String As String, _
                                           ByVal ab_Length As Single, _
                                           ByVal ab_Font As Font) As String

        Dim ls_String As String

        ls_String = ab_String

        ' This trims one character per measurement, so the cost grows with how far the string
        ' overflows. ab_Length must not be negative, or the loop keeps trimming an already
        ' empty string and Substring throws.
        While Pr.Graphics.MeasureString(ls_String, ab_Font).Width > ab_Length
            'Trim the last character off
            ls_String = ls_String.Substring(0, ls_String.Length - 1)
        End While

        Return (ls_String)

    End Function

    ''' <summary>
    ''' Disposes the font a layout is done with, if any, and returns the one that replaces it.
    ''' </summary>
    ''' <param name="ab_Old">The font being replaced, or Nothing</param>
    ''' <param name="ab_New">The font to use from now on</param>
    ''' <returns>ab_New</returns>
    ''' <remarks></remarks>
    Protected Shared Function SwitchFont(ByVal ab_Old As Font, ByVal ab_New As Font) As Font

        If ab_Old IsNot Nothing Then ab_Old.Dispose()
        Return ab_New

    End Function

    ''' <summary>
    ''' Disposes each of the given fonts, pens, brushes and the like that is not Nothing.
    ''' </summary>
    ''' <param name="ab_Items">The objects a layout is done with</param>
    ''' <remarks></remarks>
    Protected Shared Sub DisposeAll(ByVal ParamArray ab_Items() As IDisposable)

        For Each lo_Item As IDisposable In ab_Items
            If lo_Item IsNot Nothing Then lo_Item.Dispose()
        Next

    End Sub

    ''' <summary>
    ''' The dotted line function that prints the drop down lines after fields.
    ''' </summary>
    ''' <param name="ab_To_X">Where the line ends</param>
    ''' <param name="ab_To_Y">Where the line should be drawn</param>
    ''' <param name="ab_LineEndX">How far from To_X should dotting be stopped at</param>
    ''' <remarks></remarks>
    Protected Sub DotLine(ByVal ab_To_X As Single, _
                          ByVal ab_To_Y As Single, _
                          ByVal ab_LineEndX As Single)

        Dim DotFont As Font
        Dim DotBrush As Brush
        Dim DottedX As Single

        DotFont = New Font("Arial", 8, FontStyle.Bold)
        DotBrush = New SolidBrush(Color.Black)

        ' Dots snap to a 16-unit grid counted from 0, so dotted lines on different rows stay
        ' in vertical columns. Example: ab_To_X 300 and ab_LineEndX 100 give Int(12.5) * 16 =
        ' 192, then dots at 192, 208 and so on up to 288; 304 is not drawn because it is not
        ' below 300.
        DottedX = Int((ab_To_X - ab_LineEndX) / 16) * 16

        While DottedX < ab_To_X
            Pr.Graphics.DrawString(".", DotFont, DotBrush, DottedX, ab_To_Y + 1)
            DottedX = DottedX + 16
        End While

        DotFont.Dispose()
        DotBrush.Dispose()

    End Sub

    ''' <summary>
    ''' Draws a rectangle with rounded corners
    ''' </summary>
    ''' <param name="Left">X Coordinate</param>
    ''' <param name="Top">Y Coordinate</param>
    ''' <param name="Width">Width</param>
    ''' <param name="Height">Height</param>
    ''' <param name="Radius">Radius</param>
    ''' <param name="Color">Color</param>
    ''' <remarks></remarks>
    Protected Sub DrawRoundedRectangle(ByVal Left As Single, _
                                  ByVal Top As Single, _
                                  ByVal Width As Single, _
                                  ByVal Height As Single, _
                                  ByVal Radius As Integer, _
                                  ByVal Color As Color)

        Dim r As New RectangleF(Left, Top, Width, Height)
        ' Radius is the side of the square each corner arc is drawn in, so the curve's real
        ' radius is Radius / 2 and the straight sides start Radius / 2 in from each corner.
        ' Example: a Radius of 10 gives 10 x 10 arc squares and sides that start 5 in.
        Dim p As PointF = r.Location
        Dim s As SizeF = New SizeF(CSng(Radius), CSng(Radius))
        Dim r1 As New RectangleF(p, s)
        Dim p1 As New Pen(Color)

        Pr.Graphics.DrawArc(p1, r1, 180, 90)
        ' CInt rounds halves to even, so with an odd Radius the side ends half a unit away
        ' from the arc end: 5 gives 2 and 7 gives 4.
        Pr.Graphics.DrawLine(p1 _
                            , Left + CInt(Radius / 2) _
                            , Top _
                            , Left + Width - CInt(Radius / 2) _
                            , Top)

        ' r1 moves from corner to corner and each step relies on the previous position:
        ' top-left, top-right, bottom-right, then bottom-left. Reordering the steps puts arcs
        ' in the wrong corners.
        r1.X = r.Right - Radius
        Pr.Graphics.DrawArc(p1, r1, 270, 90)
        Pr.Graphics.DrawLine(p1 _
                            , Left + Width _
                            , Top + CInt(Radius / 2) _
                            , Left + Width _
                            , Top + Height - CInt(Radius / 2))

        r1.Y = r.Bottom - Radius
        Pr.Graphics.DrawArc(p1, r1, 0, 90)
        Pr.Graphics.DrawLine(p1 _
                            , Left + CInt(Radius / 2) _
                            , Top + Height _
                            , Left + Width - CInt(Radius / 2) _
                            , Top + Height)

        r1.X = r.Left
        Pr.Graphics.DrawArc(p1, r1, 90, 90)
        Pr.Graphics.DrawLine(p1 _
                            , Left _
                            , Top + CInt(Radius / 2) _
                            , Left _
                            , Top + Height - CInt(Radius / 2))

        p1.Dispose()

    End Sub

    ''' <summary>
    ''' Draws a rounded upper right corner of a rectangle
    ''' </summary>
    ''' <param name="Left">X Coordinate</param>
    ''' <param name="Top">Y Coordinate</param>
    ''' <param name="Width">Width</param>
    ''' <param name="Height">Height</param>
    ''' <param name="Radius">Radius</param>
    ''' <remarks></remarks>
    Protected Sub DrawRoundRectCornerTopRight(ByVal Left As Single, _
              ByVal Top As Single, _
              ByVal Width As Single, _
              ByVal Height As Single, _
              ByVal Radius As Integer)

        Dim r As New RectangleF(Left, Top, Width, Height)
        Dim p As PointF = r.Location
        Dim s As SizeF = New SizeF(CSng(Radius), CSng(Radius))
        Dim r1 As New RectangleF(p, s)

        ' Only the top-right Radius square is used, so Height has no effect.
        r1.X = r.Right - Radius
        Pr.Graphics.DrawArc(System.Drawing.Pens.Black, r1, 270, 90)

    End Sub

    ''' <summary>
    ''' Draws a rounded upper left corner of a rectangle
    ''' </summary>
    ''' <param name="Left">X Coordinate</param>
    ''' <param name="Top">Y Coordinate</param>
    ''' <param name="Width">Width</param>
    ''' <param name="Height">Height</param>
    ''' <param name="Radius">Radius</param>
    ''' <remarks></remarks>
    Protected Sub DrawRoundRectCornerTopLeft(ByVal Left As Single, ByVal Top As Single, ByVal Width As Single, ByVal Height As Single, ByVal Radius As Integer)

        Dim r As New RectangleF(Left, Top, Width, Height)
        Dim p As PointF = r.Location
        Dim s As SizeF = New SizeF(CSng(Radius), CSng(Radius))
        Dim r1 As New RectangleF(p, s)

        ' Only Left, Top and Radius place this arc; Width and Height have no effect.
        Pr.Graphics.DrawArc(System.Drawing.Pens.Black, r1, 180, 90)

    End Sub

    ''' <summary>
    ''' Draws a rounded lower right corner of a rectangle
    ''' </summary>
    ''' <param name="Left">X Coordinate</param>
    ''' <param name="Top">Y Coordinate</param>
    ''' <param name="Width">Width</param>
    ''' <param name="Height">Height</param>
    ''' <param name="Radius">Radius</param>
    ''' <remarks></remarks>
    Protected Sub DrawRoundRectCornerBottomRight(ByVal Left As Single, _
                                      ByVal Top As Single, _
                                      ByVal Width As Single, _
                                      ByVal Height As Single, _
                                      ByVal Radius As Integer)

        Dim r As New RectangleF(Left, Top, Width, Height)
        Dim p As PointF = r.Location
        Dim s As SizeF = New SizeF(CSng(Radius), CSng(Radius))
        Dim r1 As New RectangleF(p, s)

        r1.X = r.Right - Radius
        r1.Y = r.Bottom - Radius
        Pr.Graphics.DrawArc(System.Drawing.Pens.Black, r1, 0, 90)

    End Sub

    ''' <summary>
    ''' Draws a rounded lower left corner of a rectangle
    ''' </summary>
    ''' <param name="Left">X Coordinate</param>
    ''' <param name="Top">Y Coordinate</param>
    ''' <param name="Width">Width</param>
    ''' <param name="Height">Height</param>
    ''' <param name="Radius">Radius</param>
    ''' <remarks></remarks>
    Protected Sub DrawRoundRectCornerBottomLeft(ByVal Left As Single, _
                                      ByVal Top As Single, _
                                      ByVal Width As Single, _
                                      ByVal Height As Single, _
                                      ByVal Radius As Integer)

        Dim r As New RectangleF(Left, Top, Width, Height)
        Dim p As PointF = r.Location
        Dim s As SizeF = New SizeF(CSng(Radius), CSng(Radius))
        Dim r1 As New RectangleF(p, s)

        r1.X = r.Right - Radius
        r1.Y = r.Bottom - Radius
        r1.X = r.Left
        ' The arc square's left edge is at Left and its bottom is at Top + Height.
        Pr.Graphics.DrawArc(System.Drawing.Pens.Black, r1, 90, 90)

    End Sub

    ''' <summary>
    ''' Prints a string one letter at a time (portrait)
    ''' </summary>
    ''' <param name="f">Font to print with</param>
    ''' <param name="b">Brush used to print with</param>
    ''' <param name="ab_S">String to print</param>
    ''' <param name="ab_X">Starting X Coord</param>
    ''' <param name="ab_Y">Starting Y Coord</param>
    ''' <param name="ab_Pitch">Initially used with the CR4 Forms with Fixed font size</param>
    ''' <remarks>This pair of functions are used to print fonts</remarks>
    Protected Sub PrPrintRight(ByVal f As Font, ByVal b As Brush, ByVal ab_S As String _
                    , ByVal ab_X As Single, ByVal ab_Y As Single _
                    , ByVal ab_Pitch As Single)

        Dim AL_Loop As Integer

        ' Each character is placed at a fixed pitch whatever its own width, so the columns
        ' line up. Example: "ABC" with ab_X 100 and a pitch of 10 draws at 100, 110 and 120.
        ' An empty string draws nothing.
        For AL_Loop = 0 To (ab_S.Length - 1)
            Pr.Graphics.DrawString(ab_S.Substring(AL_Loop, 1), f, b, ab_X + (AL_Loop * ab_Pitch), ab_Y)
        Next

    End Sub

    ''' <summary>
    ''' Prints a string one letter at a time (portrait)
    ''' </summary>
    ''' <param name="f">Font to print with</param>
    ''' <param name="b">Brush used to print with</param>
    ''' <param name="ab_S">String to print</param>
    ''' <param name="ab_X">Starting X Coord</param>
    ''' <param name="ab_Y">Starting Y Coord</param>
    ''' <param name="ab_Pitch">Initially used with the CR4 Forms with Fixed font size</param>
    ''' <remarks>This pair of functions are used to print fonts</remarks>
    Protected Sub PrPrintLeft(ByVal f As Font, ByVal b As Brush, ByVal ab_S As String _
        , ByVal ab_X As Single, ByVal ab_Y As Single, ByVal ab_Pitch As Single)

        Dim AL_Loop As Integer
        Dim PrPrintLeftX As Single

        ' ab_X is where the text ends. Example: "ABC" with ab_X 100 and a pitch of 10 starts
        ' at 70 and draws at 70, 80 and 90.
        PrPrintLeftX = ab_X - ((ab_S.Length) * ab_Pitch)

        For AL_Loop = 0 To (ab_S.Length - 1)
            Pr.Graphics.DrawString(ab_S.Substring(AL_Loop, 1), f, b, PrPrintLeftX + (AL_Loop * ab_Pitch), ab_Y)
        Next

    End Sub

    ''' <summary>
    ''' Prints a string one letter at a time (landscape)
    ''' </summary>
    ''' <param name="f">Font to print with</param>
    ''' <param name="b">Brush used to print with</param>
    ''' <param name="ab_S">String to print</param>
    ''' <param name="ab_X">Starting X Coord</param>
    ''' <param name="ab_Y">Starting Y Coord</param>
    ''' <param name="ab_Pitch">Initially used with the CR4 Forms with Fixed font size</param>
    ''' <remarks>This pair of functions are used to print fonts</remarks>
    Protected Sub PrPrintRightVert(ByVal f As Font, ByVal b As Brush, ByVal ab_S As String, ByVal ab_X As Single, ByVal ab_Y As Single, ByVal ab_Pitch As Single)

        Dim i As Integer

        ' Characters run down the page from ab_Y at a fixed pitch.
        For i = 0 To (ab_S.Length - 1)
            Pr.Graphics.DrawString(ab_S.Substring(i, 1), f, b, ab_X, ab_Y + (i * ab_Pitch))
        Next

    End Sub

    ''' <summary>
    ''' Prints a string one letter at a time (landscape)
    ''' </summary>
    ''' <param name="f">Font to print with</param>
    ''' <param name="b">Brush used to print with</param>
    ''' <param name="ab_S">String to print</param>
    ''' <param name="ab_X">Starting X Coordinate</param>
    ''' <param name="ab_Y">Starting Y Coordinate</param>
    ''' <param name="ab_Pitch">Initially used with the CR4 Forms with Fixed font size</param>
    ''' <remarks>This pair of functions are used to print fonts</remarks>
    Protected Sub PrPrintLeftVert(ByVal f As Font, ByVal b As Brush, ByVal ab_S As String, ByVal ab_X As Single, ByVal ab_Y As Single, ByVal ab_Pitch As Single)

        Dim i As Integer
        Dim y As Single

        ' ab_Y is where the text ends. Example: "ABC" with ab_Y 100 and a pitch of 10 draws
        ' downward at 70, 80 and 90.
        y = ab_Y - ab_S.Length * ab_Pitch

        For i = 0 To (ab_S.Length - 1)
            Pr.Graphics.DrawString(ab_S.Substring(i, 1), f, b, ab_X, y + (i * ab_Pitch))
        Next

    End Sub

    ''' <summary>
    ''' Draws 45 degree parallel lines across a given box.
    ''' </summary>
    ''' <param name="ab_StartX">Left edge of the area to be cross hatched.</param>
    ''' <param name="ab_EndX">Right edge of the area to be cross hatched.</param>
    ''' <param name="ab_StartY">Top edge of the area to be cross hatched.</param>
    ''' <param name="ab_EndY">Bottom edge of the area to be cross hatched.</param>
    ''' <param name="ab_Pinch">Number of pixels by which the line will be offset.</param>
    ''' <remarks></remarks>
    Protected Sub PrDrawHatch(ByVal ab_StartX As Integer, ByVal ab_EndX As Integer, ByVal ab_StartY As Integer _
                            , ByVal ab_EndY As Integer, ByVal ab_Pinch As Integer)

        Const THICKNESS As Integer = 1 'Line width
        Dim iRun As Integer 'Denotes the run between the vector end-point (P1)
        Dim rise_x, rise_y As Integer 'Denotes the rise between the vector end-points (P1 and P2)
        Dim run_for_end_x2 As Integer 'Denotes the run of a vector which exhibits the designated end-point (rise_for_end_x2) -
        Dim rise_for_end_y1 As Integer 'Denotes the rise of a vector which exhibits the designated end-point (run_for_end_y1) -
        Dim iStartY As Integer 'For Starting Y diagonal lines.
        Dim iStartX As Integer 'For Starting X diagonal lines.
        Dim iEndX As Integer 'For Ending X diagonal lines.
        Dim iEndY As Integer 'For Ending Y diagonal lines.
        Dim Pen1 As Pen = New Pen(Pr.Graphics.GetNearestColor(Color.Black), THICKNESS)

        rise_x = ab_EndY - ab_StartY 'verticle measurement of the box
        run_for_end_x2 = ab_EndX - rise_x 'Starting position of the box horizontally
        rise_y = ab_EndX - ab_StartX 'Horizontal measurement of the box
        rise_for_end_y1 = ab_EndY - rise_y 'Starting position of the box vertically

        ' ab_Pinch must be positive, because a step of 0 never ends the loop. A negative step
        ' draws nothing when the box has width, and one line when it does not.
        For iRun = 0 To rise_y Step ab_Pinch

            iStartY = ab_StartY 'For Starting Y diagonal lines.
            iStartX = ab_StartX + iRun 'For Starting X diagonal lines.
            iEndY = ab_EndY - iRun 'For Ending Y diagonal lines.

            If iStartX >= run_for_end_x2 Then 'If Starting X is past the horizontal start..
                iStartY = iStartY + (iStartX - run_for_end_x2) 'Move the starting Y down by the overage
                iStartX = run_for_end_x2 'Starting X is held at the horizontal start.
            End If

            If iEndY <= rise_for_end_y1 Then
                iEndX = ab_EndX - (rise_for_end_y1 - iEndY) 'Move the ending X back by the overage.
                iEndY = rise_for_end_y1 'Ending Y is held at the vertical start.
            Else
                iEndX = ab_EndX 'Ending X is the right edge
            End If

            Pr.Graphics.DrawLine(Pen1, iStartX, iStartY, iEndX, iEndY)

        Next

        Pen1.Dispose()

    End Sub

    ''' <summary>
    ''' Returns the quarter of the year (0 - Top Qtr, 3 - Bottom Qtr) given a date value.
    ''' </summary>
    ''' <param name="ab_Date">Date to return qtr for</param>
    ''' <returns>An integer value representing the quarter owhich the date falls in.
    ''' </returns>
    ''' <remarks></remarks>
    Protected Function GetYQtr(ByVal ab_Date As Date) As Integer

        ' Returns 0 to 3, with January to March as 0. GetYQtrTxt and GetQtrTxt read "0" as
        ' "4th", so 1 must be added before a result goes to them.
        Select Case ab_Date.Month
            Case 1, 2, 3
                Return (0)
            Case 4, 5, 6
                Return (1)
            Case 7, 8, 9
                Return (2)
            Case 10, 11, 12
                Return (3)
        End Select

    End Function

    ''' <summary>
    ''' Returns a string with the text value of a selected quarter.
    ''' </summary>
    ''' <param name="ab_WhichQtr">Quarter to return</param>
    ''' <returns>A string value representing the quarter requested.</returns>
    ''' <remarks></remarks>
    Protected Function GetYQtrTxt(ByVal ab_WhichQtr As String) As String

        ' Any text other than "1", "2" or "3" gives "4th", including "0", "5", "01" and an
        ' empty string.
        Select Case ab_WhichQtr
            Case "1"
                Return ("1st")
            Case "2"
                Return ("2nd")
            Case "3"
                Return ("3rd")
            Case Else
                Return ("4th")
        End Select

    End Function

    ''' <summary>
    ''' Draws parallel diagonal lines across the given area.
    ''' </summary>
    ''' <param name="xstart">Starting point for the X coordinate</param>
    ''' <param name="ystart">Starting point for the Y coordinate</param>
    ''' <param name="xend">Ending point for the X coordinate</param>
    ''' <param name="yend">Ending point for the y coordinate</param>
    ''' <param name="ab_sign">Distance between the lines</param>
    ''' <remarks></remarks>
    Protected Sub xyMove(ByVal xstart As Integer, ByVal ystart As Integer _
                       , ByVal xend As Integer, ByVal yend As Integer _
                       , ByVal ab_sign As Integer)

        Dim al_x As Integer
        Dim al_rise As Single
        Dim al_delta As Integer
        Dim al_endX As Integer
        Dim c_x As Single
        Dim c_y1 As Single
        Dim c_y2 As Single
        Dim c_x2 As Single

        ' Lines rise at 45 degrees to the right, each from (al_x, yend) to (al_x + height,
        ' ystart). Starting al_x a full box height left of xstart makes sure the lines that
        ' enter through the left edge are drawn.
        al_rise = yend - ystart
        al_delta = xstart - (yend - ystart)
        al_endX = xend

        ' ab_sign is the gap between lines and must be positive, because a step of 0 never
        ' ends the loop. BorderPen comes from Prepare.
        For al_x = al_delta To al_endX Step ab_sign

            c_x = al_x
            c_y1 = yend
            c_x2 = al_x + al_rise
            c_y2 = ystart

            ' Clipping slides the end point along the line, moving X and Y by the same amount
            ' so the 45 degree slope holds. Example: for a box from x 0 to 100 and y 0 to 50
            ' with a step of 25, al_x -25 gives (-25,50)-(25,0), clipped to (0,25)-(25,0).
            ' al_x 100 gives (100,50)-(150,0), clipped to the single point (100,50).
            If c_x < xstart Then
                c_y1 = yend - (xstart - c_x)
                c_x = xstart
            End If

            If c_x2 > xend Then
                c_y2 = ystart + (c_x2 - xend)
                c_x2 = xend
            End If

            Pr.Graphics.DrawLine(BorderPen, c_x, c_y1, c_x2, c_y2)

        Next

    End Sub

    ''' <summary>
    ''' Returns a date's quarter number
    ''' </summary>
    ''' <param name="ab_Date">The data which its quarter is to be checked</param>
    ''' <returns>Quarter number</returns>
    ''' <remarks>0 = first - 3 = last</remarks>
    Protected Function GetQtr(ByVal ab_Date As Date) As Integer

        ' Same mapping as GetYQtr: 0 for January to March through 3 for October to December.
        Select Case ab_Date.Month
            Case 1, 2, 3
                Return 0
            Case 4, 5, 6
                Return 1
            Case 7, 8, 9
                Return 2
            Case 10, 11, 12
                Return 3
        End Select

    End Function

    ''' <summary>
    ''' Returns the text for a quarter number (1st for 1, 2nd for 2,
    ''' 3rd for 3, otherwise 4th).
    ''' </summary>
    ''' <param name="ab_Val">Incomming number to convert</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Protected Function GetQtrTxt(ByVal ab_Val As String) As String

        Select Case ab_Val
            Case "1"
                Return "1st"
            Case "2"
                Return "2nd"
            Case "3"
                Return "3rd"
            Case Else
                Return "4th"
        End Select

    End Function

    ''' <summary>
    ''' Draws a small capsule symbol
    ''' </summary>
    ''' <param name="X">The X Coord of the capsule.</param>
    ''' <param name="Y">The Y Coord of the capsule.</param>
    ''' <param name="ab_Fill">Indicates when the capsule should be filled or not</param>
    ''' <remarks></remarks>
    Public Sub DrawCapsule(ByVal X As Single, ByVal Y As Single, ByVal ab_Fill As Boolean)

        Dim PenCS As New Pen(Color.Black)
        Dim BrushCS As Brush
        Dim LGraphics As Graphics

        PenCS.Width = 2
        BrushCS = New SolidBrush(Color.Black)
        LGraphics = Pr.Graphics

        ' The capsule lies along a 45 degree line rising to the right, within X - 8 to X + 8
        ' and Y to Y + 16. The filled form uses two 6 x 6 dots joined by an 8-wide line. The
        ' outline form uses two half-circle arcs joined by two parallel lines.
        If ab_Fill = True Then
            LGraphics.FillEllipse(BrushCS, X + 1, Y + 1, 6, 6)
            LGraphics.FillEllipse(BrushCS, X - 7, Y + 9, 6, 6)
            PenCS.Width = 8
            LGraphics.DrawLine(PenCS, X - 4, Y + 12, X + 4, Y + 4)
        Else
            LGraphics.DrawArc(PenCS, X, Y, 8, 8, 225, 180)
            LGraphics.DrawArc(PenCS, X - 8, Y + 8, 8, 8, 45, 180)
            LGraphics.DrawLine(PenCS, X - 7, Y + 9, X + 1, Y + 1)
            LGraphics.DrawLine(PenCS, X - 1, Y + 15, X + 7, Y + 7)
        End If

        ' This only clears the local reference; the Graphics object still belongs to Pr.
        LGraphics = Nothing
        PenCS.Dispose()
        BrushCS.Dispose()

    End Sub

    ''' <summary>
    ''' Pads the conversion table number (i.e. 0-1 to 00-00001)
    ''' </summary>
    ''' <param name="ab_ConvTable"></param>
    ''' <returns>The padded conversion table number</returns>
    ''' <remarks></remarks>
    Protected Function PrCheckConvTable(ByVal ab_ConvTable As String) As String

        If ab_ConvTable.Length = 0 Then
            Return ""
        End If

        Dim GD As Integer
        Dim LN, RN As String

        'Find the "-" in the data
        GD = ab_ConvTable.IndexOf("-")

        ' Input without a hyphen is returned unchanged. Otherwise only the first hyphen splits
        ' the text, and any later hyphens stay in the right part. Both parts are padded but
        ' never cut: "0-1" gives "00-00001", "123-4" gives "123-00004" and "5-" gives
        ' "05-00000".
        If GD = -1 Then
            'The data did not have a "-"
            Return ab_ConvTable
        Else
            'The data had a "-"
            LN = ab_ConvTable.Substring(0, GD).PadLeft(2, "0"c)
            RN = ab_ConvTable.Substring(GD + 1).PadLeft(5, "0"c)
            Return LN & "-" & RN
        End If
    End Function

    ''' <summary>
    ''' Performce the check digit routine
    ''' </summary>
    ''' <param name="ab_S">Incomming number to convert</param>
    ''' <returns>Check digit string</returns>
    ''' <remarks></remarks>
    Protected Function PrCheckDigit(ByVal ab_S As String) As String

        Dim iSum As Integer
        Dim i As Integer
        Dim s0 As String

        ' Hyphens are removed first, so "123-4567" is checked as "1234567". Anything other
        ' than seven numeric characters returns an empty string rather than an error.
        s0 = ab_S.Replace("-", "")
        iSum = 0
        'Weights: 2,7,6,5,4,3,2
        If IsNumeric(s0) Then
            If s0.Length = 7 Then

                ' The check is a weighted sum taken mod 11. Example: 1234567 gives 1*2 + 2*7 +
                ' 3*6 + 4*5 + 5*4 + 6*3 + 7*2 = 106, and 106 mod 11 = 7, so the check digit is
                ' 11 - 7 = 4.
                For i = 0 To 6
                    iSum = iSum + (CInt(s0.Substring(i, 1)) * CInt("2765432".Substring(i, 1)))
                Next
                iSum = iSum Mod 11
                'Check Digit:
                If iSum = 0 Then Return "0"
                ' A remainder of 0 gives "0" instead of 11, and a remainder of 1 gives "+"
                ' instead of 10, so the result is always a single character.
                If iSum = 1 Then Return "+"
                Return CStr(11 - iSum)
            Else
                Return ""
            End If
        Else
            Return ""
        End If

    End Function

    ''' <summary>
    ''' Provides the string verision of the day of month (i.e. 1st for 1)
    ''' </summary>
    ''' <param name="ab_Date"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Protected Function GetDOW(ByVal ab_Date As Date) As String

        ' Gives the ordinal suffix for the day of the month: 11, 12 and 13 fall in the 4 to 20
        ' range and take "th", while 22 gives "22nd". Day is always between 1 and 31, so the
        ' empty result is never reached.
        Select Case ab_Date.Day
            Case 1
                Return "1st"
            Case 2
                Return "2nd"
            Case 3
                Return "3rd"
            Case 4 To 20
                Return ab_Date.Day & "th"
            Case 21
                Return "21st"
            Case 22
                Return "22nd"
            Case 23
                Return "23rd"
            Case 24 To 30
                Return ab_Date.Day & "th"
            Case 31
                Return "31st"
            Case Else
                Return ""
        End Select

    End Function

End Class
