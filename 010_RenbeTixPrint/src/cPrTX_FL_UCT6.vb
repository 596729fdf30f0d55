Imports System.Xml

Partial Public Class cPrTX_FL_UCT6
  Inherits cPrBase

  Private sMatrixCode As String = ""

  Public Sub New(ByVal au_PrArgs As PrArgsType)
    MyBase.New()

    PrArgs = au_PrArgs

    ' Call the initialize method to get form settings from XML
    ' and to establish line settings
    initialize()

  End Sub ' New

  Public Sub Print()

    ' A Page element with this number must exist in the report XML. Otherwise PageNode is
    ' Nothing and reading PageType throws.
    Dim PageNode As XmlNode = PrArgs.RpXML.SelectSingleNode("//Page[@Number=" & PrArgs.Page & "]")
    Dim PageType As String = PageNode.SelectSingleNode("PageType").InnerText

    ' Only the exact text "Primary" takes the primary path. Any other PageType prints a
    ' continuation sheet from this page's own node.
    If PageType = "Primary" Then
      PrintPrimaryPage()
    Else
      PrintContinuedPage(PageNode)
    End If

  End Sub

  ''' <summary>
  ''' Draws one continuation sheet: fixed art and labels, header values, one row per Employee
  ''' child of aPageNode, zero-filled unused rows, then page and report totals.
  ''' </summary>
  Friend Sub PrintContinuedPage(ByVal aPageNode As XmlNode)
    Dim iLine As Integer          ' loop counter for printed lines

    ' The continuation sheet is shifted up and to the left in order to keep
    ' it consistent with the main form.
    LMargin = LMargin - 31
    ' These change the shared origin fields in place. Everything drawn afterwards on this page,
    ' including the blank-line helpers, uses the shifted origin.
    TMargin = TMargin - 37
    LPos = LPos - 31
    TPos = TPos - 37

    Dim fontOCRA As System.Drawing.Font = New Font(PrArgs.FontFamily_OCRA, 10, System.Drawing.FontStyle.Regular)

    Dim g As System.Drawing.Graphics = PrArgs.Graphics

    Dim strLine As String

    Dim sngX As Single, sngY As Single

    ' Check to see if this form part is enabled.  If it is not, print 
    ' the EasyPrint information on this page
    If (Not PrFormPartIsEnabled) Then
      ' When the part is disabled, only the EasyPrint text is drawn and the rest of the sheet is
      ' skipped.
      strLine = PrintEasyPrint("", "", "None")
      sngX = LPos

      PrintEasyPrint(sngX, strLine)
      fontOCRA.Dispose()
      Exit Sub
    End If

    ' The barcode content is this fixed code rather than report data, so every continuation page
    ' carries the same symbol.
    Dim sMatrixCode As String = "08006805403112"
    sngX = LMargin + 13
    sngY = TMargin + 35

    '========================================================================
    ' create matrix barcode
    '========================================================================
    ' To apply for a proper license key email to support@neodynamic.com
    Neodynamic.WinControls.BarcodeProfessional.BarcodeProfessional.LicenseOwner = "Example Licensee-Developer"
    ' These are set through the type name, so they are shared settings that apply to every
    ' BarcodeProfessional instance, not just the one created below.
    Neodynamic.WinControls.BarcodeProfessional.BarcodeProfessional.LicenseKey = PROLicenseKey

    Dim bpMatrix As Neodynamic.WinControls.BarcodeProfessional.BarcodeProfessional
    bpMatrix = New Neodynamic.WinControls.BarcodeProfessional.BarcodeProfessional()
    bpMatrix.Text = ""
    bpMatrix.Code = sMatrixCode
    bpMatrix.Symbology = CType(10, Neodynamic.WinControls.BarcodeProfessional.Symbology)
    bpMatrix.DisplayCode = False
    bpMatrix.BarRatio = 2
    bpMatrix.BarWidth = 1
    bpMatrix.BarHeight = 25
    bpMatrix.AddChecksum = False
    bpMatrix.AutoSize = True

    ' draw barcode onto canvas (PrintPreviewControl)
    bpMatrix.DrawOnCanvas(PrArgs.Graphics, New Drawing.PointF(sngX, sngY), 1.45F)

    Dim fontPageHead As New Font("Arial", 13, FontStyle.Bold)

    ' State of Florida, Employers quarterly...
    sngX = LMargin + 338
    sngY = TMargin + 27
    g.DrawString("Florida Department of Revenue", fontPageHead, cBrush, sngX, sngY)

    strLine = "Employer's Quarterly Report Continuation Sheet"
    sngX = LMargin + 265
    sngY = TMargin + 45
    g.DrawString(strLine, fontPageHead, cBrush, sngX, sngY)

    Dim fontIDF As New Font("Arial", 6.5, FontStyle.Regular)

    strLine = "Employers are required to file quarterly tax/wage reports regardless of employment activity or whether any taxes are due."
    sngX = LMargin + 243
    sngY = TMargin + 64
    g.DrawString(strLine, fontIDF, cBrush, sngX, sngY)

    ' Form number, revision, Page __ of ___
    Dim fontPageFoot As New Font("Arial", 8, FontStyle.Bold)
    sngX = LMargin + 782
    sngY = TMargin + 41
    g.DrawString("UCT-6A", fontPageFoot, cBrush, sngX, sngY)
    sngX = LMargin + 779
    sngY = TMargin + 54
    g.DrawString("R. 01/08", fontPageFoot, cBrush, sngX, sngY)

    sngX = LMargin + 744
    sngY = TMargin + 68
    g.DrawString("Page", fontPageFoot, cBrush, sngX, sngY)
    sngX = LMargin + 792
    sngY = TMargin + 68
    g.DrawString("of", fontPageFoot, cBrush, sngX, sngY)

    sngX = LMargin + 775
    sngY = TMargin + 80
    g.DrawLine(cPen, sngX, sngY, sngX + 16, sngY)
    sngX = LMargin + 807
    sngY = TMargin + 80
    g.DrawLine(cPen, sngX, sngY, sngX + 16, sngY)

    Dim fontSmall As New Font("Arial", 6, FontStyle.Regular)
    ' employer's name
    sngX = LMargin + 239
    sngY = TMargin + 117
    g.DrawString("EMPLOYER'S NAME", fontSmall, cBrush, sngX, sngY)
    ' underline
    sngX = LMargin + 322
    sngY = TMargin + 128
    g.DrawLine(cPen, sngX, sngY, sngX + 312, sngY)

    strLine = PrArgs.RpXML.SelectSingleNode("//AdditionalData/RenbeTixCompanyID").InnerText
    sngX = LMargin + 788
    sngY = TMargin + 27
    g.DrawString(strLine, cPrFontCourier, cBrush, sngX, sngY)

    ' finally, print the things that are different for each page
    ' -----------------------------------------------
    fontPageFoot.Dispose()
    fontPageFoot = New Font("Arial", 8, FontStyle.Bold)

    ' Per-page values are placed from the form origin, while the static art uses the page-line
    ' origin. Both were shifted by the same amounts above.
    sngY = TPos + 66

    strLine = PrArgs.Page
    sngX = LPos + 777
    g.DrawString(strLine, fontPageFoot, cBrush, sngX, sngY)

    strLine = PrArgs.RpXML.SelectSingleNode("//WageList/LastPage").InnerText
    sngX = LPos + 809
    g.DrawString(strLine, fontPageFoot, cBrush, sngX, sngY)

    ' Employer Name
    strLine = PrArgs.RpXML.SelectSingleNode("//Company/Name").InnerText
    sngX = LPos + 330
    sngY = TPos + 110
    g.DrawString(strLine, cPrFontCourier, cBrush, sngX, sngY)

    ' Account number ---------------------------------------
    ' -----------------------------------------------------------
    ' These tend to come with a dash or space, so you'll need to strip it out.
    strLine = PrArgs.RpXML.SelectSingleNode("//Company/StateAccountUI").InnerText
    ' After stripping, the value is forced to exactly 7 characters. "12-34567" becomes
    ' "1234567". Anything shorter becomes all zeros, and "123-45678" keeps only "1234567".
    strLine = strLine.Replace(" ", "")
    strLine = strLine.Replace("-", "")
    If strLine.Length < 7 Then strLine = "0000000"
    If strLine.Length > 7 Then strLine = strLine.Substring(0, 7)

    sngX = LPos + 53
    sngY = TPos + 200

    PrPrintRight(cPrFontCourier, cBrush, strLine, sngX, sngY, 10.0F)

    ' FEIN
    ' ------------------------------------------------------
    strLine = PrArgs.RpXML.SelectSingleNode("//Company/FEIN").InnerText
    strLine = strLine.Replace(" ", "")
    strLine = strLine.Replace("-", "")
    ' A short value becomes nine zeros. Unlike the account number, a longer value is not cut.
    If strLine.Length < 9 Then strLine = "000000000"

    sngX = LPos + 232
    sngY = TPos + 200

    PrPrintRight(cPrFontCourier, cBrush, strLine, sngX, sngY, 10.0F)

    ' quarter ended ----------------------------------------------
    ' ----------------------------------------------------------
    strLine = PrArgs.RpXML.SelectSingleNode("//ReportPeriod/Quarter").InnerText & _
        PrArgs.RpXML.SelectSingleNode("//ReportPeriod/Year").InnerText.Substring(2, 2)

    ' The quarter is followed by characters 3 and 4 of the year text, so quarter 2 with a year
    ' ending in 15 gives "215". The year text needs at least 4 characters or Substring throws.
    sngX = LPos + 411
    sngY = TPos + 200

    PrPrintRight(cPrFontCourier, cBrush, strLine, sngX, sngY, 10.0F)

    ' total from previous pages ---------------------------------------
    ' just going to print the total. 200 is the starting line. 
    sngX = LPos + 593
    sngY = TPos + 200
    ' This box always gets a literal 0, whatever the earlier pages held.
    g.DrawString("0", cPrFontCourier, cBrush, sngX, sngY)

    ' Print each Employee.
    '==========================================================
    iLine = 0
    ' Rows are 33.6 units apart from 233 below the form top. The fourth employee (iLine 3) lands
    ' at 233 + 100.8 = 333.8.
    For Each xmlEmp As XmlNode In aPageNode.SelectNodes("Employee")
      sngY = TPos + 233 + CSng(iLine * 33.6)

      ' social security number
      strLine = xmlEmp.SelectSingleNode("SSAN").InnerText
      ' do replacement of dash here, in case it's a SSN
      strLine = strLine.Replace("-", "")

      ' Only an empty value is zero-filled. A non-empty SSN of another length is printed as it
      ' stands.
      If strLine = "" Then strLine = "000000000"

      sngX = LPos + 53
      PrPrintRight(cPrFontCourier, cBrush, strLine, sngX, sngY, 10.0F)


      ' last name
      strLine = xmlEmp.SelectSingleNode("LastName").InnerText
      ' The last name is limited to 15 characters.
      If strLine.Length > 15 Then strLine = strLine.Substring(0, 15)
      sngX = LPos + 232

      PrPrintRight(cPrFontCourier, cBrush, strLine, sngX, sngY, 10.0F)

      ' middle initial
      Dim middleInitial As String = xmlEmp.SelectSingleNode("MiddleName").InnerText
      ' Any middle name is reduced to its first character.
      If middleInitial <> "" Then
        If middleInitial.Length > 1 Then
          middleInitial = middleInitial.Substring(0, 1)
        End If
      End If

      ' first name
      Dim firstname As String = xmlEmp.SelectSingleNode("FirstName").InnerText
      ' The first name is cut to 14 characters only when a middle initial is present. Without
      ' one, the full name is printed.
      If middleInitial <> "" Then
        If firstname.Length > 14 Then
          firstname = firstname.Substring(0, 14)
        End If
      End If

      sngX = LPos + 411
      PrPrintRight(cPrFontCourier, cBrush, firstname, sngX, sngY, 10.0F)

      ' middle initial
      sngX = LPos + 553
      PrPrintRight(cPrFontCourier, cBrush, middleInitial, sngX, sngY, 10.0F)


      ' current wages amount
      ' Remove the decimal point---------------------------------------
      strLine = xmlEmp.SelectSingleNode("UIWages").InnerText
      ' This drops the character three from the end, which is the decimal point only when there
      ' are exactly two decimals. "1234.56" becomes "123456". A value shorter than 3 characters
      ' throws.
      strLine = strLine.Remove(strLine.Length - 3, 1)
      sngX = LPos + 593
      PrPrintRight(cPrFontCourier, cBrush, strLine, sngX, sngY, 10.0F)

      iLine += 1

    Next

    ' Rows not used by employees are filled with zeros from the next free row down. When 18 or
    ' more rows were printed, nothing is added.
    If iLine < 18 Then
      PrintBlankNameLines(iLine)
    End If

    ' -----------------------------------------------------------------------------
    ' Total this page
    ' --------------------------------------------------------------------------
    sngY = TPos + 872
    ' just going to print the total
    sngX = LPos + 53
    g.DrawString("0", cPrFontCourier, cBrush, sngX, sngY)

    sngX = LPos + 232
    g.DrawString("0", cPrFontCourier, cBrush, sngX, sngY)

    sngX = LPos + 411
    g.DrawString("0", cPrFontCourier, cBrush, sngX, sngY)


    ' The page total comes from this page's own UIWages and uses the same two-decimal point
    ' removal as the employee rows.
    strLine = PrArgs.RpXML.SelectSingleNode("//Page[@Number=" & PrArgs.Page.ToString & "]/UIWages").InnerText
    strLine = strLine.Remove(strLine.Length - 3, 1)
    ' This is the same amount as the employee total 
    sngX = LPos + 593
    PrPrintRight(cPrFontCourier, cBrush, strLine, sngX, sngY, 10.0F)

    ' -----------------------------------------------------------------------------
    ' Total wage report
    ' --------------------------------------------------------------------------
    sngY = TPos + 905
    ' just going to print the total.
    sngX = LPos + 53
    g.DrawString("0", cPrFontCourier, cBrush, sngX, sngY)

    sngX = LPos + 232
    g.DrawString("0", cPrFontCourier, cBrush, sngX, sngY)

    sngX = LPos + 411
    g.DrawString("0", cPrFontCourier, cBrush, sngX, sngY)

    ' last page print total. Otherwise print 0
    If PrArgs.Page = CInt(PrArgs.RpXML.SelectSingleNode("//WageList/LastPage").InnerText) Then
      strLine = PrArgs.RpXML.SelectSingleNode("//WageList/UIWages").InnerText
      strLine = strLine.Remove(strLine.Length - 3, 1)
    Else
      strLine = "0"
    End If
    sngX = LPos + 593
    PrPrintRight(cPrFontCourier, cBrush, strLine, sngX, sngY, 10.0F)

    fontOCRA.Dispose()
    fontPageHead.Dispose()
    fontIDF.Dispose()
    fontPageFoot.Dispose()
    fontSmall.Dispose()

    ' This only clears the local reference. The Graphics object stays with PrArgs.
    g = Nothing

  End Sub ' PrintContinuedPage

  ''' <summary>
  ''' Builds a weighted check digit with weights 7, 1, 3 repeating by character index (index 0 is
  ''' 7). Indexes above 23 add nothing. Input "123" gives 7+2+9=18. 18/10 = 1.8, the digit after
  ''' the point is 8, and 10-8 = 2.
  ''' </summary>
  Private Function CalcCheckDigit1(ByVal input As String) As String
    '========================================================================================================================
    'Matrix check digit calculation:
    '------------------------------------------------------------------------------------------------------------------------
    '1. multiply the digits of the string in positions 1,4,7,10,13,16,19 and 22 by 7
    '2. multiply the digits in positions 2,5,8,11,14,17 and 20 by 1
    '3. multiply the digits in positions 3,6,9,12,15,18 and 21 by 3
    '4. Add the products from above steps
    'To find the check digit, take the total sum from above (step 4) 
    '	remove the last digit
    '	subtract that from ten (10).
    '	This value will be the check digit.
    '(If the tenth place digit is zero (0), the check digit is 0.)
    '	Append this check digit to the end of the string
    '
    'For this process the string must be 23 bytes in length. 
    'If it is not, pad it on the left with zeroes to bring it to 23 bytes in length.
    '========================================================================================================================
    Dim j As Integer
    Dim Value As Double
    Dim strStringValue As String = ""
    Dim cd1Pos As Integer = 0


    ' No padding happens here. Weights follow the characters as given, so left-padding the input
    ' with zeros changes which weight each digit gets. Any non-digit character makes CInt throw.
    Value = 0
    For j = 0 To input.Length - 1
      Select Case j
        Case 0, 3, 6, 9, 12, 15, 18, 21
          Value = Value + (CInt(input.Substring(j, 1)) * 7)
        Case 1, 4, 7, 10, 13, 16, 19, 22
          Value = Value + (CInt(input.Substring(j, 1)) * 1)
        Case 2, 5, 8, 11, 14, 17, 20, 23
          Value = Value + (CInt(input.Substring(j, 1)) * 3)
      End Select
    Next
    Value = Value / 10
    cd1Pos = CStr(Value).IndexOf(".")
    ' A sum that is a multiple of 10 divides to a whole number with no point in its text, which
    ' yields "0".
    If cd1Pos < 0 Then Return "0"
    strStringValue = CStr(Value).Substring(cd1Pos + 1, 1)
    Value = 10 - CInt(strStringValue)
    Return CStr(CInt(Value))

  End Function

  ''' <summary>
  ''' Same scheme as CalcCheckDigit1 but only indexes 0 to 13 are weighted. Input "1000" gives 7.
  ''' 7/10 = 0.7, so the result is 10-7 = 3.
  ''' </summary>
  Private Function CalcCheckDigit2(ByVal input As String) As String
    '=================================================================================
    'Step 2 Matrix check digit calculation:
    '---------------------------------------------------------------------------------
    '1. multiply the digits of the string in positions 1,4,7 and 10 by 7
    '2. multiply the digits in positions 2,5,8 and 11 by 1
    '3. multiply the digits in positions 3,6,9 and 12 by 3
    '4. Add the products from above steps
    'To find the check digit, take the total sum from above (step 4) 
    '	remove the last digit
    '	subtract that from ten (10).
    '	This value will be the check digit.
    '(If the tenth place digit is zero (0), the check digit is 0.)
    '	Append this check digit to the end of the string
    '
    'For this process the string must be 12 bytes in length.
    'If it is not, pad it on the left with zeroes to bring it to 12 bytes in length
    '====================================================================================
    Dim j As Integer
    Dim Value As Double
    Dim strStringValue As String = ""
    Dim cd1Pos As Integer = 0

    Value = 0
    For j = 0 To input.Length - 1
      Select Case j
        Case 0, 3, 6, 9, 12
          Value = Value + (CInt(input.Substring(j, 1)) * 7)
        Case 1, 4, 7, 10, 13
          Value = Value + (CInt(input.Substring(j, 1)) * 1)
        Case 2, 5, 8, 11
          Value = Value + (CInt(input.Substring(j, 1)) * 3)
      End Select
    Next
    Value = Value / 10
    cd1Pos = CStr(Value).IndexOf(".")
    If cd1Pos < 0 Then Return "0"
    strStringValue = CStr(Value).Substring(cd1Pos + 1, 1)
    Value = 10 - CInt(strStringValue)
    Return CStr(CInt(Value))

  End Function
  ''' <summary>
  ''' Print remaining employee detail line as 0
  ''' </summary>
  ''' <param name="LineNumberPrinted"></param>
  ''' <remarks></remarks>
  Protected Sub PrintBlankDataLines(ByVal LineNumberPrinted As Integer)

    Dim sngX As Single
    Dim sngY As Single

    Dim g As System.Drawing.Graphics = PrArgs.Graphics
    sngY = TPos + 935 + (17 * LineNumberPrinted)

    For iLoopCount As Integer = 0 To 4 - LineNumberPrinted
      sngX = LPos + 53
      g.DrawString("0", cPrFontCourier, cBrush, sngX, sngY)

      sngX = LPos + 232
      g.DrawString("0", cPrFontCourier, cBrush, sngX, sngY)

      sngX = LPos + 413
      g.DrawString("0", cPrFontCourier, cBrush, sngX, sngY)

      sngX = LPos + 595
      g.DrawString("0", cPrFontCourier, cBrush, sngX, sngY)

      sngY = sngY + 17
    Next

    g = Nothing

  End Sub
  ''' <summary>
  ''' Print remaining employee name lines as 0
  ''' </summary>
  ''' <param name="LineNumberPrinted"></param>
  ''' <remarks></remarks>
  Protected Sub PrintBlankNameLines(ByVal LineNumberPrinted As Integer)

    Dim sngX As Single
    Dim sngY As Single

    Dim g As System.Drawing.Graphics = PrArgs.Graphics
    sngY = TPos + 233 + CSng(LineNumberPrinted * 33.6)

    For iLoopCount As Integer = 0 To 18 - LineNumberPrinted
      ' keep the SSN x value
      sngX = LPos + 53
      g.DrawString("0", cPrFontCourier, cBrush, sngX, sngY)

      ' last name x value
      sngX = LPos + 232
      g.DrawString("0", cPrFontCourier, cBrush, sngX, sngY)

      ' firstname
      sngX = LPos + 411
      g.DrawString("0", cPrFontCourier, cBrush, sngX, sngY)

      ' amount
      sngX = LPos + 593
      g.DrawString("0", cPrFontCourier, cBrush, sngX, sngY)

      sngY = sngY + 33.6F
    Next

    g = Nothing

  End Sub

End Class
