' Prints pages of US payroll tax forms (941, 943, 944, 945, Schedule H, W-2, W-3), one
' print-engine class per form, each built on cPsBase. Each constructor stores the print arguments
' in the inherited m_PrArgs, calls Prepare, and most then turn OutputType into drawing flags.
' Print then maps the requested page number to one page routine. For 941 and 945, the page number
' is shifted when an optional schedule is left out. W-2 pages hold two forms, at Y 25 and Y 575,
' or four copies of one form in the quadrants of a four-up sheet.
Imports System.Drawing
Imports System.Xml
Imports RenbeTix.Print

Partial Public Class cPsTX_US_941
Inherits cPsBase
#Region " CUSTOM VARIABLES "
    ''' <summary>
    ''' Set only by the constructor; an OutputType outside 1 to 4 leaves all three at their default
    ''' False.
    ''' </summary>
    Dim m_Color As Boolean, m_Black As Boolean, m_Bitmap As Boolean
#End Region

#Region " CONSTRUCTOR "
    Public Sub New(ByVal au_PrArgs As cPrBase.PrArgsType)
        MyBase.New()
        Me.m_PrArgs = au_PrArgs
        Me.Prepare()

        ' Mapping: 1 turns all three flags on, 2 turns off colour only, 3 keeps only bitmap, and 4
        ' keeps only colour.
        Select Case m_PrArgs.OutputType
            Case 1
                m_Color = True
                m_Black = True
                m_Bitmap = True
            Case 2
                m_Color = False
                m_Black = True
                m_Bitmap = True
            Case 3
                m_Color = False
                m_Black = False
                m_Bitmap = True
            Case 4
                m_Color = True
                m_Black = False
                m_Bitmap = False
        End Select
    End Sub
#End Region

#Region " PRINT "
#Region " MAIN "
    Public Sub Print()
        Dim nPageNode As XmlNode, nPage As Integer

        'The page to print is global.
        nPage = m_PrArgs.Page

        'Check to see if Schedule B should be printed.
        If CBool(m_PrArgs.RpXML.SelectSingleNode("//IncludeScheduleB").InnerText) = False And nPage > 2 Then
            ' The And is not short-circuit, so IncludeScheduleB is read and passed to CBool for
            ' every page; a missing node or non-Boolean text throws before any page is chosen.
            ' When the schedule is excluded, pages after 2 skip one XML page, so requested page 3
            ' looks up Page Number=4.
            nPage = m_PrArgs.Page + 1
        End If
        ' The XPath is built by concatenation; if no Page has that Number, nPageNode is Nothing
        ' and the PageType lookup on the next line throws.
        nPageNode = m_PrArgs.RpXML.SelectSingleNode("//Page[@Number=" & nPage & "]")
        ' The page's PageType text, not its number, chooses the routine; any other text prints
        ' nothing for this page.
        Select Case nPageNode.SelectSingleNode("PageType").InnerText
            Case "Page1"    'Form 941
                PrintPage1()
            Case "Page2"    'Form 941 Page 2
                PrintPage2()
            Case "ScheduleB" 'Form 941 Schedule B
                PrintScheduleB()
            Case "Voucher"  'Form 941 Voucher
                PrintVoucher()
        End Select
    End Sub
#End Region
#End Region
End Class

Partial Public Class cPsTX_US_943
Inherits cPsBase
#Region " CUSTOM VARIABLES "
    ''' <summary>
    ''' Same flag set as the 941 class, filled by the same OutputType mapping in the constructor
    ''' below.
    ''' </summary>
    Dim m_Color As Boolean, m_Black As Boolean, m_Bitmap As Boolean
#End Region

#Region " CONSTRUCTOR "
    Public Sub New(ByVal au_PrArgs As cPrBase.PrArgsType)
        MyBase.New()
        Me.m_PrArgs = au_PrArgs
        Me.Prepare()

        Select Case m_PrArgs.OutputType
            Case 1
                m_Color = True
                m_Black = True
                m_Bitmap = True
            Case 2
                m_Color = False
                m_Black = True
                m_Bitmap = True
            Case 3
                m_Color = False
                m_Black = False
                m_Bitmap = True
            Case 4
                m_Color = True
                m_Black = False
                m_Bitmap = False
        End Select
    End Sub
#End Region

#Region " PRINT "
#Region " MAIN "
    Public Sub Print()
        'Check to see if Voucher should be printed.
        If m_PrArgs.RpXML.SelectSingleNode("//IncludeVoucher").InnerText = "True" Then
            ' The test is an exact string compare, so only the text "True" inserts the voucher as
            ' page 2; "true" or "1" counts as excluded. With the voucher, the form's later pages
            ' move up by one, to 3 and 4.
            Select Case m_PrArgs.Page
                Case 1
                    PrintPage1()
                Case 2
                    PrintVoucher()
                Case 3
                    PrintPage2()
                Case 4
                    PrintPage3()
            End Select
        Else
            ' Without the voucher the form has three pages; any other page number prints nothing.
            Select Case m_PrArgs.Page
                Case 1
                    PrintPage1()
                Case 2
                    PrintPage2()
                Case 3
                    PrintPage3()
            End Select
        End If
    End Sub
#End Region
#End Region
End Class

Partial Public Class cPsTX_US_944
Inherits cPsBase
#Region " CUSTOM VARIABLES "
    Dim m_Color As Boolean, m_Black As Boolean, m_Bitmap As Boolean
#End Region

#Region " CONSTRUCTOR "
    Public Sub New(ByVal au_PrArgs As cPrBase.PrArgsType)
        MyBase.New()
        Me.m_PrArgs = au_PrArgs
        Me.Prepare()

        ' Same OutputType-to-flag mapping as the 941 and 943 classes.
        Select Case m_PrArgs.OutputType
            Case 1
                m_Color = True
                m_Black = True
                m_Bitmap = True
            Case 2
                m_Color = False
                m_Black = True
                m_Bitmap = True
            Case 3
                m_Color = False
                m_Black = False
                m_Bitmap = True
            Case 4
                m_Color = True
                m_Black = False
                m_Bitmap = False
        End Select
    End Sub
#End Region

#Region " PRINT "
#Region " MAIN "
    Public Sub Print()
        Dim nPageNode As XmlNode, nPage As Integer

        'The page to print is global.
        nPage = m_PrArgs.Page

        ' No optional schedule here, so the requested page number is used as the XML Page Number
        ' unchanged.
        nPageNode = m_PrArgs.RpXML.SelectSingleNode("//Page[@Number=" & nPage & "]")
        Select Case nPageNode.SelectSingleNode("PageType").InnerText
            Case "Page1"    'Form 944
                PrintPage1()
            Case "Page2"    'Form 944 Page 2
                PrintPage2()
            Case "Voucher"  'Form 944 Voucher
                PrintVoucher()
        End Select
    End Sub
#End Region
#End Region
End Class

Partial Public Class cPsTX_US_945
Inherits cPsBase
#Region " CUSTOM VARIABLES "
    Dim m_Color As Boolean, m_Black As Boolean, m_Bitmap As Boolean
#End Region

#Region " CONSTRUCTOR "
    Public Sub New(ByVal au_PrArgs As cPrBase.PrArgsType)
        MyBase.New()
        Me.m_PrArgs = au_PrArgs
        Me.Prepare()

        Select Case m_PrArgs.OutputType
            Case 1
                m_Color = True
                m_Black = True
                m_Bitmap = True
            Case 2
                m_Color = False
                m_Black = True
                m_Bitmap = True
            Case 3
                m_Color = False
                m_Black = False
                m_Bitmap = True
            Case 4
                m_Color = True
                m_Black = False
                m_Bitmap = False
        End Select
    End Sub
#End Region

#Region " PRINT "
#Region " MAIN "
    Public Sub Print()
        Dim nPageNode As XmlNode, nPage As Integer

        'The page to print is global.
        nPage = m_PrArgs.Page

        'Check to see if Schedule A should be printed.
        If CBool(m_PrArgs.RpXML.SelectSingleNode("//Include945A").InnerText) = False And nPage > 1 Then
            ' Excluding 945A skips two XML pages for every page after the first, so requested page
            ' 2 resolves to XML page 4; page 1 is never shifted.
            nPage = m_PrArgs.Page + 2
        End If
        nPageNode = m_PrArgs.RpXML.SelectSingleNode("//Page[@Number=" & nPage & "]")
        Select Case nPageNode.SelectSingleNode("PageType").InnerText
            Case "Primary"  'Form 945
                PrintPrimary()
            Case "APage1" 'Form 945 Schedule A Page 1
                PrintSchedulePage1()
            Case "APage2" 'Form 945 Schedule A Page 2
                PrintSchedulePage2()
            Case "Voucher"  'Form 945 Voucher
                PrintVoucher()
        End Select
    End Sub
#End Region
#End Region
End Class

Partial Public Class cPsTX_US_ScheduleH
Inherits cPsBase
#Region " CUSTOM VARIABLES "
    Dim m_Color As Boolean, m_Black As Boolean, m_Bitmap As Boolean
#End Region

#Region " CONSTRUCTOR "
    Public Sub New(ByVal au_PrArgs As cPrBase.PrArgsType)
        MyBase.New()
        Me.m_PrArgs = au_PrArgs
        Me.Prepare()

        Select Case m_PrArgs.OutputType
            Case 1
                m_Color = True
                m_Black = True
                m_Bitmap = True
            Case 2
                m_Color = False
                m_Black = True
                m_Bitmap = True
            Case 3
                m_Color = False
                m_Black = False
                m_Bitmap = True
            Case 4
                m_Color = True
                m_Black = False
                m_Bitmap = False
        End Select
    End Sub
#End Region

#Region " PRINT "
#Region " MAIN "
    Public Sub Print()
        ' Pages are fixed by number with no XML lookup; page numbers outside 1 to 3 print nothing.
        Select Case m_PrArgs.Page
            Case 1 'Schedule H
                PrintPage1()
            Case 2 'Schedule H Page 2
                PrintPage2()
            Case 3 'Schedule H Page 3
                PrintPage3()
        End Select
    End Sub
#End Region
#End Region
End Class

Partial Public Class cPsTX_US_W2
Inherits cPsBase
#Region " CUSTOM VARIABLES "
#End Region

#Region " CONSTRUCTOR "
    ''' <summary>
    ''' Unlike the other forms, no drawing flags are derived here; OutputType is read directly in
    ''' Print and in the helpers.
    ''' </summary>
    Public Sub New(ByVal au_PrArgs As cPrBase.PrArgsType)
        MyBase.New()
        Me.m_PrArgs = au_PrArgs
        Me.Prepare()

    End Sub
#End Region

#Region " PRINT "
#Region " MAIN "
    Public Sub Print()
        Dim nNode As XmlNode = Nothing, nPage As Integer, nPoint As Point

        ' The branches run in this order and each exits. Remote display must come before the plain
        ' IsDisplayed test, which would also match it. Then come local display, blank forms, and
        ' data printing.
        If m_PrArgs.IsDisplayed And m_PrArgs.IsRemote Then
            'Select the current employee's W-2 Node
            nPage = (m_PrArgs.Page - 1) * 2 + 1
            nNode = m_PrArgs.RpXML.SelectSingleNode("//W2[@Number=" & nPage & "]")
            nPoint = New Point(25, 25)
            m_Rotate(nPoint)
            PrintEmployeeW2(nPoint, nNode, False)

            'Select the next employees W-2 Node
            nPage = (m_PrArgs.Page - 1) * 2 + 2
            ' The lower slot is filled only if that W-2 exists, so with an odd count the last page
            ' has only the top form. The same XPath query runs twice.
            If IsNothing(m_PrArgs.RpXML.SelectSingleNode("//W2[@Number=" & nPage & "]")) = False Then
                nNode = m_PrArgs.RpXML.SelectSingleNode("//W2[@Number=" & nPage & "]")
                nPoint = New Point(25, 575)
                m_Rotate(nPoint)
                PrintEmployeeW2(nPoint, nNode, False)
            End If
            Exit Sub
        End If

        ' Local display shows one W-2 per page, and the W-2 Number equals the page number.
        If m_PrArgs.IsDisplayed Then
            nPoint = New Point(25, 25)
            'Select the current employee's W-2 Node
            nNode = m_PrArgs.RpXML.SelectSingleNode("//W2[@Number=" & m_PrArgs.Page & "]")
            m_Rotate(nPoint)
            PrintEmployeeW2(nPoint, nNode, False)
            Exit Sub
        End If
        ' Blank output draws only form backgrounds in both slots, with no data. nNode is still
        ' Nothing here, which is harmless for cases 10 and 11 because PrintFourUp and
        ' PrintFourUpFlat skip data printing when Blank is set. OutputType 1 or any unlisted value
        ' draws nothing.
        If m_PrArgs.Blank Then
            Select Case m_PrArgs.OutputType
                Case 2
                    nPoint = New Point(25, 25)
                    m_Fax(nPoint)
                    nPoint = New Point(25, 575)
                    m_Fax(nPoint)
                Case 3
                    nPoint = New Point(25, 25)
                    m_Negative(nPoint)
                    nPoint = New Point(25, 575)
                    m_Negative(nPoint)
                Case 5
                    nPoint = New Point(25, 25)
                    m_FaxNeg(nPoint)
                    nPoint = New Point(25, 575)
                    m_FaxNeg(nPoint)
                Case 7
                    nPoint = New Point(25, 25)
                    m_FaxNegExact(nPoint)
                    nPoint = New Point(25, 575)
                    m_FaxNegExact(nPoint)
                Case 8
                    nPoint = New Point(25, 25)
                    m_FaxExact(nPoint)
                    nPoint = New Point(25, 575)
                    m_FaxExact(nPoint)
                Case 9
                    nPoint = New Point(25, 25)
                    m_Plain(nPoint)
                    nPoint = New Point(25, 575)
                    m_Plain(nPoint)
                Case 4
                    nPoint = New Point(25, 25)
                    m_PlainNeg(nPoint)
                    nPoint = New Point(25, 575)
                    m_PlainNeg(nPoint)
                Case 6
                    nPoint = New Point(25, 25)
                    m_PlainNegExact(nPoint)
                    nPoint = New Point(25, 575)
                    m_PlainNegExact(nPoint)
                Case 12
                    nPoint = New Point(25, 25)
                    m_PlainExact(nPoint)
                    nPoint = New Point(25, 575)
                    m_PlainExact(nPoint)
                Case 13
                    nPoint = New Point(25, 25)
                    m_Bitmap(nPoint)
                    nPoint = New Point(25, 575)
                    m_Bitmap(nPoint)
                Case 10
                    PrintFourUp(nNode)
                Case 11
                    PrintFourUpFlat(nNode)
            End Select
            Exit Sub
        End If
        ' Four-up types 10 and 11 print one W-2 per page, copied into all four quadrants. Every
        ' other type prints two W-2s per page in the same numbering as the remote display branch.
        Select Case m_PrArgs.OutputType
            Case 10
                nNode = m_PrArgs.RpXML.SelectSingleNode("//W2[@Number=" & m_PrArgs.Page & "]")
                PrintFourUp(nNode)
            Case 11
                nNode = m_PrArgs.RpXML.SelectSingleNode("//W2[@Number=" & m_PrArgs.Page & "]")
                PrintFourUpFlat(nNode)
            Case Else
                'Select the current employee's W-2 Node
                nPage = (m_PrArgs.Page - 1) * 2 + 1
                nNode = m_PrArgs.RpXML.SelectSingleNode("//W2[@Number=" & nPage & "]")
                ' au_Form 0 selects the top slot and 1 the bottom slot; see PrintEmployeeW2 below.
                PrintEmployeeW2(m_PrArgs.OutputType, 0, nNode)

                'Select the next employees W-2 Node
                nPage = (m_PrArgs.Page - 1) * 2 + 2
                If IsNothing(m_PrArgs.RpXML.SelectSingleNode("//W2[@Number=" & nPage & "]")) = False Then
                    nNode = m_PrArgs.RpXML.SelectSingleNode("//W2[@Number=" & nPage & "]")
                    PrintEmployeeW2(m_PrArgs.OutputType, 1, nNode)
                End If
                Exit Sub
        End Select
    End Sub
#End Region

#Region " SUB "
    ''' <summary>
    ''' Turns a slot index into an origin point, then, for each OutputType, has the matching
    ''' background routine draw at that point before passing the same point to the drawing overload
    ''' that takes a Point. Only fax output (2) passes True as that overload's third argument.
    ''' </summary>
    Private Sub PrintEmployeeW2(ByVal au_OutputType As Integer, ByVal au_Form As Integer, ByVal au_Rows As XmlNode)
        Dim nPoint As Point

        If au_Form = 0 Then
            nPoint = New Point(25, 25)
        Else
            nPoint = New Point(25, 575)
        End If

        Select Case au_OutputType
            Case 1
                If m_PrArgs.IsDisplayed Then
                    m_Rotate(nPoint)
                    PrintEmployeeW2(nPoint, au_Rows, False)
                    Exit Select
                End If
                ' Y is 25 or 575 here, so Y > 200 picks out the lower slot. Its Y moves by
                ' FormSpacing minus 132: a FormSpacing of 150 gives Y 593, and 132 leaves it at
                ' 575. CInt throws on non-numeric setup text.
                If nPoint.Y > 200 Then
                    nPoint.Y += CInt(m_PrArgs.RpXML.SelectSingleNode("//W2Setup/FormSpacing").InnerText) - 132
                End If
                PrintEmployeeW2(nPoint, au_Rows, False)
            Case 2
                m_Fax(nPoint)
                PrintEmployeeW2(nPoint, au_Rows, True)
            Case 3
                m_Negative(nPoint)
                PrintEmployeeW2(nPoint, au_Rows, False)
            Case 5
                m_FaxNeg(nPoint)
                PrintEmployeeW2(nPoint, au_Rows, False)
            Case 7
                m_FaxNegExact(nPoint)
                PrintEmployeeW2(nPoint, au_Rows, False)
            Case 8
                m_FaxExact(nPoint)
                PrintEmployeeW2(nPoint, au_Rows, False)
            Case 9
                m_Plain(nPoint)
                PrintEmployeeW2(nPoint, au_Rows, False)
            Case 4
                m_PlainNeg(nPoint)
            Case 6
                m_PlainNegExact(nPoint)
            Case 12
                m_PlainExact(nPoint)
            Case 13
                m_Bitmap(nPoint)
        End Select
    End Sub
    ''' <summary>
    ''' Fills four quadrants whose origins are (0,0), (410,0), (0,528) and (410,528), all with the
    ''' same W-2 node. FourUpPositions gives one character per quadrant in that order. For example,
    ''' "BC22" puts backgrounds B and C on top and 2 on both lower quadrants. Text shorter than four
    ''' characters makes Substring throw.
    ''' </summary>
    Private Sub PrintFourUp(ByVal au_Rows As XmlNode)
        Dim nPoint As Point
        Dim nFourUpPositions As String = m_PrArgs.RpXML.SelectSingleNode("//W2Setup/FourUpPositions").InnerText

        'Top/Left Corner
        nPoint = New Point(0, 0)

        'Check and see which form type should be printed in the corner.
        Select Case nFourUpPositions.Substring(0, 1)
            ' A character other than B, C or 2 draws no background for that quadrant, but the data
            ' is still printed there unless Blank is set.
            Case "B" : m_FourUpCornerB(nPoint)
            Case "C" : m_FourUpCornerC(nPoint)
            Case "2" : m_FourUpCorner2(nPoint)
        End Select

        'Print the Employee's W-2 form in the Top Left Corner
        If m_PrArgs.Blank = False Then PrintEmployeeW2(nPoint, au_Rows)

        'Top/Right Corner
        nPoint = New Point(410, 0)

        'Check and see which form type should be printed in the corner.
        Select Case nFourUpPositions.Substring(1, 1)
            ' Second character: top-right quadrant, origin X 410.
            Case "B" : m_FourUpCornerB(nPoint)
            Case "C" : m_FourUpCornerC(nPoint)
            Case "2" : m_FourUpCorner2(nPoint)
        End Select

        'Print the Employee's W-2 form in the Top Right Corner
        If m_PrArgs.Blank = False Then PrintEmployeeW2(nPoint, au_Rows)

        'Bottom/Left Corner
        nPoint = New Point(0, 528)

        'Check and see which form type should be printed in the corner.
        Select Case nFourUpPositions.Substring(2, 1)
            ' Third character: bottom-left quadrant, origin Y 528.
            Case "B" : m_FourUpCornerB(nPoint)
            Case "C" : m_FourUpCornerC(nPoint)
            Case "2" : m_FourUpCorner2(nPoint)
        End Select

        'Print the Employee's W-2 form in the Bottom Left Corner
        If m_PrArgs.Blank = False Then PrintEmployeeW2(nPoint, au_Rows)

        'Bottom/Right Corner
        nPoint = New Point(410, 528)

        'Check and see which form type should be printed in the corner.
        Select Case nFourUpPositions.Substring(3, 1)
            ' Fourth character: bottom-right quadrant.
            Case "B" : m_FourUpCornerB(nPoint)
            Case "C" : m_FourUpCornerC(nPoint)
            Case "2" : m_FourUpCorner2(nPoint)
        End Select

        'Print the Employee's W-2 form in the Bottom Right Corner
        If m_PrArgs.Blank = False Then PrintEmployeeW2(nPoint, au_Rows)
    End Sub
    ''' <summary>
    ''' Same four quadrant origins as PrintFourUp, but every quadrant gets the one flat background,
    ''' and no FourUpPositions setting is read.
    ''' </summary>
    Private Sub PrintFourUpFlat(ByVal au_Rows As XmlNode)
        Dim nPoint As Point

        'Top/Left Corner
        nPoint = New Point(0, 0)
        m_FourUpCornerFlat(nPoint)

        'Print the Employee's W-2 form in the Top Left Corner
        If m_PrArgs.Blank = False Then PrintEmployeeW2(nPoint, au_Rows)

        'Top/Right Corner
        nPoint = New Point(410, 0)
        m_FourUpCornerFlat(nPoint)

        'Print the Employee's W-2 form in the Top Right Corner
        If m_PrArgs.Blank = False Then PrintEmployeeW2(nPoint, au_Rows)

        'Bottom/Left Corner
        nPoint = New Point(0, 528)
        m_FourUpCornerFlat(nPoint)

        'Print the Employee's W-2 form in the Bottom Left Corner
        If m_PrArgs.Blank = False Then PrintEmployeeW2(nPoint, au_Rows)

        'Bottom/Right Corner
        nPoint = New Point(410, 528)
        m_FourUpCornerFlat(nPoint)

        'Print the Employee's W-2 form in the Bottom Right Corner
        If m_PrArgs.Blank = False Then PrintEmployeeW2(nPoint, au_Rows)
    End Sub
#End Region
#End Region
End Class

''' <summary>
''' Holds only the constructor shown here: it stores the print arguments, calls Prepare, then
''' derives its own flag set from OutputType.
''' </summary>
Public Class cPsTX_US_W3
Inherits cPsBase
#Region " CUSTOM VARIABLES "
    ''' <summary>
    ''' m_NoData takes the place of the other classes' bitmap flag; an OutputType other than 1, 2 or
    ''' 3 leaves all three False.
    ''' </summary>
    Dim m_NoData As Boolean, m_Black As Boolean, m_Color As Boolean
#End Region

#Region " CONSTRUCTOR "
    Public Sub New(ByVal au_PrArgs As cPrBase.PrArgsType)
        MyBase.New()
        Me.m_PrArgs = au_PrArgs
        Me.Prepare()

        Select Case m_PrArgs.OutputType
            Case 1
                m_Color = True
                m_Black = True
                m_NoData = False
            Case 2
                ' For type 2, colour and black are on only when not printing blank, so Blank True
                ' leaves both False while m_NoData is still True.
                m_Color = Not m_PrArgs.Blank
                m_Black = Not m_PrArgs.Blank
                m_NoData = True
            Case 3
                m_Color = True
                m_Black = False
                m_NoData = False
        End Select
    End Sub
#End Region
End Class
