Imports System.Xml

Public Class cPrTX_GA_DOL4NII
  Inherits cPrBase

  Private bPrintTitle As Boolean
  Private bPrintStateID As Boolean
  Private bPrintSubjWages As Boolean

  Public Sub New(ByVal au_PrArgs As PrArgsType)
    MyBase.New()

    PrArgs = au_PrArgs

    ' Call the initialize method to get form settings from XML
    ' and to establish line settings
    initialize()

    ' Type 1 prints everything, 2 omits the title and labels, and 3 prints only the amounts. Any
    ' other value leaves all flags False, so output then depends only on IsDisplayed.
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

    ' The layout moves down 10 units with the left edge unchanged. This changes the shared
    ' origin fields in place.
    LMargin = LMargin - 0
    TMargin = TMargin + 10
    LPos = LPos - 0
    TPos = TPos + 10

    Dim fontPageHead As Font
    Dim strLine As String
    Dim sngX As Single, sngY As Single

    '=======================================================================
    ' Retrieving graphics object from parent object, which is loaded with the
    '  image.
    '=======================================================================
    Dim g As System.Drawing.Graphics = PrArgs.Graphics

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
      fontPageHead = New Font("Arial", 12, FontStyle.Bold)
      strLine = PrArgs.RpXML.SelectSingleNode("//Title").InnerText & " -- WORKSHEET"
      sngX = LPos + 20
      sngY = TPos - 12
      g.DrawString(strLine, fontPageHead, cBrush, sngX, sngY)

      ' The warning prints only on non-displayed output of type 1.
      If (bPrintTitle) And (Not PrArgs.IsDisplayed) Then
        strLine = "** DO NOT FILE THIS FORM **"
        sngX = LPos + 255
        sngY = TPos + 13
        g.DrawString(strLine, fontPageHead, cBrush, sngX, sngY)
      End If

      ' Labels under the Title - Account Number, Qtr/Year, Tax Rate, Due Date
      fontPageHead.Dispose()
      fontPageHead = New Font("Arial", 9, FontStyle.Bold)

      ' Employer account ----------------------------------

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


      ' line header for lines 1 through 10 -------------------------------------
      ' ------------------------------------------------------------------------
      ' number of employees, wages  labels

      sngX = LPos + 30
      sngY = TPos + 148
      g.DrawString("1. Number of covered workers", fontPageHead, cBrush, sngX, sngY)

      sngY = TPos + 132

      ' Month headings are right-aligned by subtracting their measured width, so they end at
      ' 355, 516 and 678 whatever the font size.
      sngX = LPos + 355 - g.MeasureString("Month 1", fontPageHead).Width
      g.DrawString("Month 1", fontPageHead, cBrush, sngX, sngY)


      sngX = LPos + 516 - g.MeasureString("Month 2", fontPageHead).Width
      g.DrawString("Month 2", fontPageHead, cBrush, sngX, sngY)

      sngX = LPos + 678 - g.MeasureString("Month 3", fontPageHead).Width
      g.DrawString("Month 3", fontPageHead, cBrush, sngX, sngY)

      sngX = LPos + 30
      sngY = TPos + 183
      g.DrawString("2. Total gross wages paid this quarter", fontPageHead, cBrush, sngX, sngY)

      sngY = TPos + 216
      g.DrawString("3. Minus non-taxable wages paid this quarter", fontPageHead, cBrush, sngX, sngY)

      sngY = TPos + 249
      g.DrawString("4. Taxable wages paid this quarter", fontPageHead, cBrush, sngX, sngY)

      sngY = TPos + 282
      g.DrawString("5. Contribution tax due", fontPageHead, cBrush, sngX, sngY)

      sngY = TPos + 315
      g.DrawString("6. Administrative assessment due", fontPageHead, cBrush, sngX, sngY)

      sngY = TPos + 348
      g.DrawString("7. Interest on lines 5 and 6", fontPageHead, cBrush, sngX, sngY)

      sngY = TPos + 381
      g.DrawString("8. Penalty for filing late", fontPageHead, cBrush, sngX, sngY)

      sngY = TPos + 414
      g.DrawString("9. Balance", fontPageHead, cBrush, sngX, sngY)

      sngY = TPos + 447
      g.DrawString("10. Total amount due", fontPageHead, cBrush, sngX, sngY)

      ' x taxable wages (line 4), for lines 5 and 6
      fontPageHead.Dispose()
      fontPageHead = New Font("Arial", 7, FontStyle.Regular)

      strLine = "X  taxable wages (line 4)"
      sngX = LPos + 65
      sngY = TPos + 298
      g.DrawString(strLine, fontPageHead, cBrush, sngX, sngY)

      sngX = LPos + 65
      sngY = TPos + 331
      g.DrawString(strLine, fontPageHead, cBrush, sngX, sngY)
      fontPageHead.Dispose()

    End If


    ' check the state Account Number
    If (PrArgs.IsDisplayed) Or (bPrintStateID) Then
      ' Account number
      strLine = PrArgs.RpXML.SelectSingleNode("//Company/StateAccountUI").InnerText
      sngX = LPos + 270
      sngY = TPos + 55
      g.DrawString(strLine, cPrFontCourier, cBrush, sngX, sngY)

      ' total rate
      strLine = PrArgs.RpXML.SelectSingleNode("//UIData/UI_TotalRate").InnerText
      sngX = LPos + 499
      sngY = TPos + 55
      g.DrawString(strLine, cPrFontCourier, cBrush, sngX, sngY)

      ' Q/Y ending
      ' ---------------------------------------------------------------
      strLine = PrArgs.RpXML.SelectSingleNode("//ReportPeriod/Quarter").InnerText
      strLine += "/" + PrArgs.RpXML.SelectSingleNode("//ReportPeriod/Year").InnerText
      sngX = LPos + 425
      sngY = TPos + 55
      g.DrawString(strLine, cPrFontCourier, cBrush, sngX, sngY)


      ' The delinquent date text is converted to Date implicitly, so text that does not parse
      ' throws.
      Dim dtReportDate As Date = PrArgs.RpXML.SelectSingleNode("//ReportPeriod/DelinquentDate").InnerText
      Dim sDate As String = Format(dtReportDate, "MM/dd/yyyy")

      ' Form must be filed by (Delinquency Date)
      sngX = LPos + 580
      sngY = TPos + 55
      g.DrawString(sDate, cPrFontCourier, cBrush, sngX, sngY)

      ' contribution rate for line 5
      fontPageHead = New Font("Arial", 7, FontStyle.Regular)
      strLine = PrArgs.RpXML.SelectSingleNode("//UIData/UI_Rate").InnerText
      ' The rate is a percentage turned into a fraction with at least four and up to seven
      ' decimals, with no leading zero below 1. "2.7" becomes ".0270" and "100" becomes
      ' "1.0000". Text that does not parse makes CDec throw.
      strLine = Format(CDec(strLine) / 100, "#.0000###")
      sngX = LPos + 35
      sngY = TPos + 298
      g.DrawString(strLine, fontPageHead, cBrush, sngX, sngY)

      ' administrative assessment rate for line 6
      fontPageHead.Dispose()
      fontPageHead = New Font("Arial", 7, FontStyle.Regular)
      strLine = PrArgs.RpXML.SelectSingleNode("//UIData/UI_AARate").InnerText
      strLine = Format(CDec(strLine) / 100, "#.0000###")
      sngX = LPos + 35
      sngY = TPos + 331
      g.DrawString(strLine, fontPageHead, cBrush, sngX, sngY)
      fontPageHead.Dispose()
    End If

    ' Print the line item data for the employee count and wages
    ' ------------------------------------------------------------
    If (PrArgs.IsDisplayed) Or (bPrintSubjWages) Then

      ' line number 1
      ' ---------------------------------------------------

      sngY = TPos + 150

      ' Counts start just right of each month heading's right edge, at character spacing 25.
      strLine = PrArgs.RpXML.SelectSingleNode("//EmployeeCount/Month1").InnerText
      sngX = LPos + 366

      PrPrintRight(cPrFontCourier, cBrush, strLine, sngX, sngY, 25.0F)


      strLine = PrArgs.RpXML.SelectSingleNode("//EmployeeCount/Month2").InnerText
      sngX = LPos + 528

      PrPrintRight(cPrFontCourier, cBrush, strLine, sngX, sngY, 25.0F)

      strLine = PrArgs.RpXML.SelectSingleNode("//EmployeeCount/Month3").InnerText
      sngX = LPos + 690

      PrPrintRight(cPrFontCourier, cBrush, strLine, sngX, sngY, 25.0F)

      ' line number 2 - Total gross wages paid this quarter
      ' Note the x should be on the far right.
      sngX = LPos + 704
      strLine = PrArgs.RpXML.SelectSingleNode("//UIData/UI_SubjectWages").InnerText
      ' The .DOL4 folks want no separators at all.
      strLine = strLine.Replace(".", "")

      sngY = TPos + 185
      PrPrintRight(cPrFontCourier, cBrush, strLine, sngX, sngY, 39.0F)


      strLine = PrArgs.RpXML.SelectSingleNode("//UIData/UI_ExcessWages").InnerText
      ' The .DOL4 folks want no separators at all.
      strLine = strLine.Replace(".", "")

      sngY = TPos + 218
      PrPrintRight(cPrFontCourier, cBrush, strLine, sngX, sngY, 39.0F)

      strLine = PrArgs.RpXML.SelectSingleNode("//UIData/UI_TaxableWages").InnerText
      ' The .DOL4 folks want no separators at all.
      strLine = strLine.Replace(".", "")

      sngY = TPos + 251
      PrPrintRight(cPrFontCourier, cBrush, strLine, sngX, sngY, 39.0F)

      strLine = PrArgs.RpXML.SelectSingleNode("//UIData/UI_TaxDue").InnerText
      ' The .DOL4 folks want no separators at all.
      strLine = strLine.Replace(".", "")

      sngY = TPos + 284
      PrPrintRight(cPrFontCourier, cBrush, strLine, sngX, sngY, 39.0F)

      strLine = PrArgs.RpXML.SelectSingleNode("//UIData/UI_AAAmount").InnerText
      ' The .DOL4 folks want no separators at all.
      strLine = strLine.Replace(".", "")

      sngX = LPos + 704
      sngY = TPos + 317
      PrPrintRight(cPrFontCourier, cBrush, strLine, sngX, sngY, 39.0F)

      sngX = LPos + 704
      strLine = PrArgs.RpXML.SelectSingleNode("//UIData/UI_Interest").InnerText
      ' The .DOL4 folks want no separators at all.
      strLine = strLine.Replace(".", "")
      sngY = TPos + 350
      PrPrintRight(cPrFontCourier, cBrush, strLine, sngX, sngY, 39.0F)

      strLine = PrArgs.RpXML.SelectSingleNode("//UIData/UI_Penalty").InnerText
      ' The .DOL4 folks want no separators at all.
      strLine = strLine.Replace(".", "")
      sngY = TPos + 383
      PrPrintRight(cPrFontCourier, cBrush, strLine, sngX, sngY, 39.0F)

      strLine = PrArgs.RpXML.SelectSingleNode("//UIData/UI_Balance").InnerText
      ' The .DOL4 folks want no separators at all.
      strLine = strLine.Replace(".", "")
      sngY = TPos + 416
      PrPrintRight(cPrFontCourier, cBrush, strLine, sngX, sngY, 39.0F)

      strLine = PrArgs.RpXML.SelectSingleNode("//UIData/UI_TotalAmountDue").InnerText
      ' The .DOL4 folks want no separators at all.
      strLine = strLine.Replace(".", "")
      sngY = TPos + 449
      PrPrintRight(cPrFontCourier, cBrush, strLine, sngX, sngY, 39.0F)
    End If

    ' This only clears the local reference. The Graphics object stays with PrArgs.
    g = Nothing

  End Sub

End Class
