' Draws one wage-listing worksheet page onto the Graphics held in PrArgs, taking every value from
' the report XML in PrArgs.RpXML. The constructor turns PrArgs.OutputType into three flags. In
' Print, each flag combined with PrArgs.IsDisplayed decides whether one of three independent
' blocks is drawn: the title and labels, the employer identity block, and the employee rows with
' their page totals. Print first moves the top margin and position down by 10. If the form part is
' disabled, it draws only the EasyPrint information and returns. Because the shift is applied to
' the fields on every call, a second Print on the same instance would draw another 10 units lower.
Imports System.Xml

Public Class cPrTX_GA_DOL4NI
  Inherits cPrBase

  ''' <summary>
  ''' These three flags are set only in the constructor. Any OutputType other than 1, 2 or 3 leaves
  ''' all three False, so only PrArgs.IsDisplayed can then turn the blocks on.
  ''' </summary>
  Private bPrintTitle As Boolean
  Private bPrintStateID As Boolean
  Private bPrintSubjWages As Boolean

  Public Sub New(ByVal au_PrArgs As PrArgsType)
    MyBase.New()

    PrArgs = au_PrArgs

    ' Call the initialize method to get form settings from XML
    ' and to establish line settings
    initialize()

    ' Output type 1 prints everything, 2 drops the title and labels, and 3 keeps only the employee
    ' wage block.
    Select Case PrArgs.OutputType
      Case 1
        bPrintTitle = True
        bPrintStateID = True
        bPrintSubjWages = True
      Case 2
        bPrintTitle = False
        bPrintStateID = True
        bPrintSubjWages = True
      Case 3
        bPrintTitle = False
        bPrintStateID = False
        bPrintSubjWages = True
    End Select

  End Sub ' New

  Public Sub Print()
    Dim iLine As Integer          ' loop counter for printed lines
    Dim iNameList As Integer      ' number of employee lines printed on this page

    Dim stTextLines(0 To 2) As String             ' array for multi-line items
    Dim stCustLabelResults(0 To 7) As String      ' array for custom label results

    ' Only the vertical values change here: subtracting 0 leaves the horizontal ones as they were,
    ' while the top moves down by 10.
    LMargin = LMargin - 0
    TMargin = TMargin + 10
    LPos = LPos - 0
    TPos = TPos + 10

    Dim strLine As String
    Dim sngX As Single, sngY As Single

    Dim ndEmployeeList As XmlNodeList
    Dim xmlEmp As XmlNode

    ' Despite the name, this value is used only as the title's horizontal offset from LPos.
    Const iLineHeight As Integer = 20

    '=======================================================================
    ' Retrieving graphics object from parent object, which is loaded with the
    '  image.
    '=======================================================================
    Dim g As System.Drawing.Graphics = PrArgs.Graphics

    ' The early exit skips every block below, so a disabled form part shows no wage data even when
    ' it is displayed.
    If PrFormPartIsEnabled = False Then

      'print the EasyPrint information instead.
      '======================================================================
      strLine = PrintEasyPrint("", "", "None")
      sngX = LPos

      PrintEasyPrint(sngX, strLine)
      Exit Sub
    End If

    ' First print the title information if bPrintTitle is set.
    ' --------------------------------------------------------

    ' Title first ---------------------------------------------------
    If (PrArgs.IsDisplayed) Or (bPrintTitle) Then
      Dim fontPageHead As New Font("Arial", 12, FontStyle.Bold)

      strLine = PrArgs.RpXML.SelectSingleNode("//Title").InnerText & " -- WORKSHEET"
      sngX = LPos + iLineHeight
      sngY = TPos - 12
      g.DrawString(strLine, fontPageHead, cBrush, sngX, sngY)

      ' The warning is drawn only on non-displayed output that asked for the title, never on the
      ' on-screen display.
      If (bPrintTitle) And (Not PrArgs.IsDisplayed) Then
        strLine = "** DO NOT FILE THIS FORM **"
        sngX = LPos + 255
        sngY = TPos + 13
        g.DrawString(strLine, fontPageHead, cBrush, sngX, sngY)
      End If

      ' Labels under the Title - Account Number, Qtr/Year, Tax Rate, Due Date
      ' ------------------------------------------------------------------
      fontPageHead.Dispose()
      ' The 12-point title font is disposed and replaced by a 9-point font, which serves all the
      ' labels that follow until it is disposed at the end of this block.
      fontPageHead = New Font("Arial", 9, FontStyle.Bold)

      sngX = LPos + 270
      sngY = TPos + 37
      g.DrawString("Account Number", fontPageHead, cBrush, sngX, sngY)

      sngX = LPos + 425
      sngY = TPos + 37
      g.DrawString("Qtr/Yr", fontPageHead, cBrush, sngX, sngY)

      sngX = LPos + 469
      sngY = TPos + 37
      g.DrawString("Total Tax Rate", fontPageHead, cBrush, sngX, sngY)

      sngX = LPos + 580
      sngY = TPos + 37
      g.DrawString("Form must be Filed By", fontPageHead, cBrush, sngX, sngY)

      ' employers adddress labels
      strLine = "Employer Name and Address"
      sngX = LPos + 420
      sngY = TPos + 144
      g.DrawString(strLine, fontPageHead, cBrush, sngX, sngY)


      ' column heading for employeename, etc

      strLine = "Social Security"
      sngX = LPos + 30
      sngY = TPos + 327
      g.DrawString(strLine, fontPageHead, cBrush, sngX, sngY)

      strLine = "Employee Name"
      sngX = LPos + 220
      sngY = TPos + 327
      g.DrawString(strLine, fontPageHead, cBrush, sngX, sngY)

      strLine = "Wages Paid"
      sngX = LPos + 650
      sngY = TPos + 327
      g.DrawString(strLine, fontPageHead, cBrush, sngX, sngY)

      strLine = "Total Wages This Page"
      sngX = LPos + 385
      sngY = TPos + 862
      g.DrawString(strLine, fontPageHead, cBrush, sngX, sngY)

      strLine = "Total Wages All Pages"
      sngX = LPos + 385
      sngY = TPos + 895
      g.DrawString(strLine, fontPageHead, cBrush, sngX, sngY)

      ' this page and last page labels
      ' ---------------------------------------------------------
      sngX = LPos + 15
      sngY = TPos + 827
      g.DrawString("This", fontPageHead, cBrush, sngX, sngY)

      sngX = LPos + 15
      sngY = TPos + 840
      g.DrawString("Page", fontPageHead, cBrush, sngX, sngY)

      sngX = LPos + 70
      sngY = TPos + 827
      g.DrawString("Last", fontPageHead, cBrush, sngX, sngY)

      sngX = LPos + 70
      sngY = TPos + 840
      g.DrawString("Page", fontPageHead, cBrush, sngX, sngY)
      fontPageHead.Dispose()
    End If


    ' check the state Account Number
    If (PrArgs.IsDisplayed) Or (bPrintStateID) Then

      strLine = PrArgs.RpXML.SelectSingleNode("//Company/StateAccountUI").InnerText
      sngX = LPos + 270
      sngY = TPos + 55
      g.DrawString(strLine, cPrFontCourier, cBrush, sngX, sngY)

      strLine = PrArgs.RpXML.SelectSingleNode("//UIData/UI_TotalRate").InnerText
      sngX = LPos + 499
      sngY = TPos + 55
      g.DrawString(strLine, cPrFontCourier, cBrush, sngX, sngY)

      ' ---------------------------------------------------------------
      ' Q/Y ending
      strLine = PrArgs.RpXML.SelectSingleNode("//ReportPeriod/Quarter").InnerText
      strLine += "/" + PrArgs.RpXML.SelectSingleNode("//ReportPeriod/Year").InnerText
      sngX = LPos + 425
      sngY = TPos + 55
      g.DrawString(strLine, cPrFontCourier, cBrush, sngX, sngY)

      Dim sDate As String
      ' The date is converted implicitly from the node's text, so the text must parse as a date in
      ' the current culture or the assignment throws before anything further is drawn.
      Dim dtReportDate As Date = PrArgs.RpXML.SelectSingleNode("//ReportPeriod/DelinquentDate").InnerText
      sDate = Format(dtReportDate, "MM/dd/yyyy")

      ' Form must be filed by (Delinquency Date)
      sngX = LPos + 580
      sngY = TPos + 55
      g.DrawString(sDate, cPrFontCourier, cBrush, sngX, sngY)

      ' employers adddress
      ' employer's name ---------------------------------------------

      strLine = PrArgs.RpXML.SelectSingleNode("//Company/Name").InnerText
      sngX = LPos + 420
      sngY = TPos + 162
      g.DrawString(strLine, cPrFontCourier, cBrush, sngX, sngY)

      ' The Company node is passed whole, and cPrAddress supplies the address lines that are
      ' stacked under the employer name.
      Dim addEmployer As New cPrAddress(PrArgs.RpXML.SelectSingleNode("//Company"))

      For iLine = 0 To addEmployer.Lines.GetUpperBound(0)
        strLine = addEmployer.Lines(iLine)

        ' print the employer address information
        sngX = LPos + 420
        ' Using iLine + 1 places the first address line one cPrLineHeight below the name at TPos +
        ' 162, so the name and address never overlap.
        sngY = TPos + 162 + (cPrLineHeight * (iLine + 1))
        g.DrawString(strLine, cPrFontCourier, cBrush, sngX, sngY)
      Next

    End If

    ' Print the line item data for the employees and wages
    ' ------------------------------------------------------------
    If (PrArgs.IsDisplayed) Or (bPrintSubjWages) Then

      iNameList = 0

      ' Only Employee nodes under the Page whose Number attribute matches the current page are
      ' listed, so each page prints just its own employees.
      ndEmployeeList = PrArgs.RpXML.SelectNodes("//Page[@Number=" & PrArgs.Page & "]/Employee")
      For Each xmlEmp In ndEmployeeList

        ' Rows are 33.4 units apart starting at TPos + 345. The fourth employee (iNameList = 3),
        ' for example, lands at TPos + 345 + 100.2 = TPos + 445.2.
        sngY = TPos + 345 + CSng(iNameList * 33.4)

        ' social security number
        ' ---------------------
        strLine = xmlEmp.SelectSingleNode("SSAN").InnerText
        sngX = LPos + 30
        g.DrawString(strLine, cPrFontCourier, cBrush, sngX, sngY)


        ' last name, First and Middle Initial
        ' -----------------------------------
        Dim crEmployeeName As String = xmlEmp.SelectSingleNode("LastName").InnerText.ToUpper


        strLine = xmlEmp.SelectSingleNode("FirstName").InnerText.ToUpper
        If strLine <> "" Then
          crEmployeeName += " " & strLine
        End If

        strLine = xmlEmp.SelectSingleNode("MiddleName").InnerText.ToUpper
        If strLine.Length > 0 Then
          strLine = strLine.Substring(0, 1)
          crEmployeeName += " " & strLine
        End If

        sngX = LPos + 220
        g.DrawString(crEmployeeName, cPrFontCourier, cBrush, sngX, sngY)

        strLine = xmlEmp.SelectSingleNode("UIWages").InnerText
        ' The .DOL4 folks want no separators at all.
        strLine = strLine.Replace(".", "")

        sngX = LPos + 735

        ' The same call and arguments are used for both totals below, so every amount shares one
        ' horizontal position.
        PrPrintRightVert(cPrFontCourier, cBrush, strLine, sngX, sngY, 20.0F)

        iNameList += 1
      Next

      ' The page total is read from the page's own UIWages node, not summed from the rows just
      ' drawn, so the figure printed is whatever the XML holds.
      strLine = PrArgs.RpXML.SelectSingleNode("//Page[@Number=" & PrArgs.Page & "]/UIWages").InnerText

      ' The .DOL4 folks want no separators at all.
      strLine = strLine.Replace(".", "")

      sngX = LPos + 735
      sngY = TPos + 862
      PrPrintRightVert(cPrFontCourier, cBrush, strLine, sngX, sngY, 20.0F)

      ' The all-pages total comes from WageList and is printed on every page, not only on the last
      ' one.
      strLine = PrArgs.RpXML.SelectSingleNode("//WageList/UIWages").InnerText

      ' The .DOL4 folks want no separators at all.
      strLine = strLine.Replace(".", "")

      sngX = LPos + 735

      sngY = TPos + 895

      PrPrintRightVert(cPrFontCourier, cBrush, strLine, sngX, sngY, 20.0F)

      ' This page
      ' ------------------------------------------------------------
      strLine = PrArgs.Page
      sngX = LPos + 30
      sngY = TPos + 858
      g.DrawString(strLine, cPrFontCourier, cBrush, sngX, sngY)

      ' Last Page
      strLine = PrArgs.RpXML.SelectSingleNode("//WageList/LastPage").InnerText
      sngX = LPos + 85
      sngY = TPos + 858
      g.DrawString(strLine, cPrFontCourier, cBrush, sngX, sngY)
    End If

    ' Setting this to Nothing only clears the local reference; the Graphics object stays with
    ' PrArgs and is not disposed here.
    g = Nothing

  End Sub

End Class
