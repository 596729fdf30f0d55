' Draws one page of a Maryland unemployment insurance quarterly report onto PrArgs.Graphics, using
' the report XML in PrArgs.RpXML. The constructor turns PrArgs.OutputType into three layer flags.
' Print then finds the page numbered PrArgs.Page and sends it to Print_Primary when its PageType
' is "Primary", or to Print_Wagelist otherwise. Each print method draws up to three layers: static
' form text, employer and period fields, and the amounts or employee rows. A layer is drawn when
' PrArgs.IsDisplayed is True or its flag is on. All positions are pixel offsets from margin fields
' that each print method moves before it draws.
Imports System.Drawing.Imaging
Imports System.Drawing.Printing
Imports System.Data.SqlClient
Imports System.Math
Imports System.Xml

''' <summary>
''' The layer flags are fixed once in the constructor from PrArgs.OutputType, while the page to draw
''' is read from PrArgs.Page each time Print is called.
''' </summary>
Public Class cPrTX_MD_OUI15
  Inherits cPrBase
#Region " Declarations "
  ''' <summary>
  ''' Gates the static layer (titles, line labels, mailing line, proof boxes) and is True only for
  ''' OutputType 1.
  ''' </summary>
  Private go_PrCheckbox As Boolean
  ''' <summary>
  ''' Gates the employer, contact, period and rate fields, and is True for OutputType 1 and 2.
  ''' </summary>
  Private gp_PrEmpCounts As Boolean
  Private gq_PrGrids As Boolean
  Private gr_ReportName As String
  ''' <summary>
  ''' Drawn near the foot of both page kinds; being Protected, a subclass can set a different code.
  ''' </summary>
  Protected gs_PayrollProviderCode As String = "PS1204"
#End Region

#Region " Construction "
  Public Sub New(ByVal au_PrArgs As cPrBase.PrArgsType)
    MyBase.New()

    ' PrArgs is stored before Initialize runs and before OutputType is read below.
    PrArgs = au_PrArgs

    Initialize()

    ' Additional configurations
    Select Case PrArgs.OutputType
      ' Each higher type drops one more layer: 1 draws everything, 2 omits the static form, and 3
      ' draws only the amounts and rows. Any other OutputType leaves all three flags False, so
      ' nothing is drawn unless PrArgs.IsDisplayed is True.
      Case 1
        go_PrCheckbox = True
        gp_PrEmpCounts = True
        gq_PrGrids = True
      Case 2
        go_PrCheckbox = False
        gp_PrEmpCounts = True
        gq_PrGrids = True
      Case 3
        go_PrCheckbox = False
        gp_PrEmpCounts = False
        gq_PrGrids = True
    End Select
  End Sub
#End Region

#Region " Methods "
  Public Sub Print()
    ' The XPath takes the first Page node anywhere in the document whose Number attribute matches.
    ' If there is none, Page is Nothing and the next line throws NullReferenceException.
    Dim Page As XmlNode = PrArgs.RpXML.SelectSingleNode("//Page[@Number=" & PrArgs.Page & "]")
    Dim PageType As String = Page.SelectSingleNode("PageType").InnerText
    ' Any PageType other than "Primary", including an empty one, is drawn as a wage list.
    If PageType = "Primary" Then
      Print_Primary()
    Else
      Print_Wagelist(Page)
    End If
  End Sub

  Public Sub Print_Primary()
    ' Moves both margin pairs 25 left and 15 up from their values on entry. The mn_ pair places
    ' the static form and the mp_ pair places the data.
    mn_leftmargin -= 25
    mn_topmargin -= 15

    mp_leftmargin -= 25
    mp_topmargin -= 15

    Dim objPen As New Pen(Color.Black)
    Dim myBrush As Brush = New SolidBrush(Color.Black)
    Dim myFont As Font
    Dim fntCheckbox As Font
    Dim NumberFont As Font
    Dim dblValue As Double
    Dim decValue As Decimal
    Dim dteWork As Date
    Dim strCompInfo As String

    fntCheckbox = New System.Drawing.Font("Arial", 7, FontStyle.Regular)
    NumberFont = New System.Drawing.Font("Courier New", 12, FontStyle.Regular)

    With PrArgs.Graphics
      ' When gb_PrForm is False, only the NoPermission notice is drawn. The drawing objects are
      ' disposed here because Exit Sub skips the disposals at the end.
      If Not gb_PrForm Then
        NoPermission(mp_leftmargin, Header("", "", "None"))
        objPen.Dispose()
        myBrush.Dispose()
        fntCheckbox.Dispose()
        NumberFont.Dispose()
        Exit Sub
      End If

      ' Print the form
      If PrArgs.IsDisplayed Or go_PrCheckbox Then
        ' Form Name
        myFont = New System.Drawing.Font("Arial", 13, FontStyle.Bold)
        .DrawString("Maryland Unemployment Insurance Quarterly Contribution Report", myFont, myBrush, _
                    mn_leftmargin + 220, mn_topmargin + 25)
        myFont.Dispose()

        ' MR #
        myFont = New System.Drawing.Font("Courier New", 12, FontStyle.Regular)
        .DrawString("171717", myFont, myBrush, mn_leftmargin + 50, mn_topmargin + 42)
        myFont.Dispose()

        ' Proof Box
        .FillRectangle(myBrush, mn_leftmargin + 62, mn_topmargin + 75, 40, 40)

        ' (Left Side) 10-19
        .DrawString("10. Total Wages:", fntCheckbox, myBrush, mn_leftmargin + 35, mn_topmargin + 549)
        ' Each label is drawn 4 pixels below the y of its value in the totals layer, so the two
        ' share a row; for example, the Total Wages label is at 549 and its amount at 545.
        .DrawString("11. Excess Wages:", fntCheckbox, myBrush, mn_leftmargin + 35, mn_topmargin + 587)
        .DrawString("12. Taxable Wages:", fntCheckbox, myBrush, mn_leftmargin + 35, mn_topmargin + 625)
        .DrawString("13. Tax Rate:", fntCheckbox, myBrush, mn_leftmargin + 35, mn_topmargin + 662)
        .DrawString("14. Contribution:", fntCheckbox, myBrush, mn_leftmargin + 35, mn_topmargin + 700)
        .DrawString("15. Interest:", fntCheckbox, myBrush, mn_leftmargin + 35, mn_topmargin + 738)
        .DrawString("16. Penalty:", fntCheckbox, myBrush, mn_leftmargin + 35, mn_topmargin + 776)
        .DrawString("17. Balance:", fntCheckbox, myBrush, mn_leftmargin + 35, mn_topmargin + 813)
        .DrawString("18. Credit:", fntCheckbox, myBrush, mn_leftmargin + 35, mn_topmargin + 851)
        .DrawString("19. Net Payment Due:", fntCheckbox, myBrush, mn_leftmargin + 35, mn_topmargin + 889)

        ' Signature & Date Line
        .DrawLine(objPen, mn_leftmargin + 510, mn_topmargin + 902, mn_leftmargin + 810, mn_topmargin + 902)
        .DrawString("Signature and date", fntCheckbox, myBrush, mn_leftmargin + 510, mn_topmargin + 905)

        ' Mailing Line
        myFont = New System.Drawing.Font("Arial", 13, FontStyle.Bold)
        .DrawString("Mail to:", myFont, myBrush, mn_leftmargin + 30, mn_topmargin + 950)
        myFont.Dispose()

        myFont = New System.Drawing.Font("Arial", 13, FontStyle.Regular)
        .DrawString("Office of Unemployment Insurance, PO Box 17291, Baltimore, Maryland 21297-0365", myFont, myBrush, _
                    mn_leftmargin + 105, mn_topmargin + 950)
        myFont.Dispose()

        myFont = New System.Drawing.Font("Arial", 12, FontStyle.Regular)
        ' Prints gs_PayrollProviderCode, so a subclass that overrides it changes this text too.
        .DrawString(gs_PayrollProviderCode, myFont, myBrush, mn_leftmargin + 30, mn_topmargin + 1040)
        myFont.Dispose()

        ' Proof Box
        .FillRectangle(myBrush, mn_leftmargin + 737, mn_topmargin + 1025, 40, 40)
      End If

      Dim intBoxHeight As Single = .MeasureString("X", Me.Font).Height

      ' Email Address
      If PrArgs.IsDisplayed Or gp_PrEmpCounts Then
        ' Email Address Label
        Dim strEmail As String = PrArgs.RpXML.SelectSingleNode("//Contact/Email").InnerText
        ' The label is drawn only for a non-empty email. The value is drawn at 159 regardless, and
        ' an empty string draws nothing.
        If strEmail.Length > 0 Then
          .DrawString("Email Address:", fntCheckbox, myBrush, mp_leftmargin + 35, mp_topmargin + 147)
        End If

        ' DBA Name
        Dim strDBAListed As String = PrArgs.RpXML.SelectSingleNode("//Company/DoingBusinessAs").InnerText.ToUpper
        If strDBAListed.Length > 0 Then
          .DrawString("DBA Name:", fntCheckbox, myBrush, mp_leftmargin + 35, mp_topmargin + 334)
        End If

        ' Contact Telephone Number Label
        Dim strLabel As String = PrArgs.RpXML.SelectSingleNode("//Contact/Telephone").InnerText
        If strLabel.Length > 0 Then
          .DrawString("8. Telephone:", fntCheckbox, myBrush, mp_leftmargin + 35, mp_topmargin + 418)
        End If

        ' Input Email Address
        Dim strEmailData As String = PrArgs.RpXML.SelectSingleNode("//Contact/Email").InnerText
        .DrawString(strEmailData, NumberFont, myBrush, mp_leftmargin + 120, mp_topmargin + 144)

        ' Input Company Information
        strCompInfo = PrArgs.RpXML.SelectSingleNode("//Company/Name").InnerText.ToUpper
        .DrawString(strCompInfo, NumberFont, myBrush, mp_leftmargin + 55, mp_topmargin + 195)

        ' Each address line is uppercased, passed through CenterData with width 280, and drawn one
        ' mn_nLineHeight lower than the one before. Line index 0 sits one line below the name at
        ' 195, and index 1 sits at 195 + 2 * mn_nLineHeight.
        Dim oAddress As New cPrAddress(PrArgs.RpXML.SelectSingleNode("//Company"))
        For lnLine As Integer = 0 To oAddress.Lines.GetUpperBound(0)
          strCompInfo = Me.CenterData(oAddress.Lines(lnLine).ToUpper, 280, NumberFont)
          .DrawString(strCompInfo, NumberFont, myBrush, mp_leftmargin + 55, mp_topmargin + 195 + (mn_nLineHeight * (lnLine + 1)))
        Next

        ' DBA Name (Trade)
        strDBAListed = PrArgs.RpXML.SelectSingleNode("//Company/DoingBusinessAs").InnerText.ToUpper
        If strDBAListed.Length > 0 Then
          .DrawString(strDBAListed, NumberFont, myBrush, mp_leftmargin + 95, mp_topmargin + 331)
        End If

        ' Secondary Account Number (1)
        strCompInfo = PrArgs.RpXML.SelectSingleNode("//Company/StateAccountUI").InnerText.ToUpper
        .DrawString(strCompInfo, NumberFont, myBrush, mp_leftmargin + 570, mp_topmargin + 223)

        ' Period Ended
        dteWork = CDate(PrArgs.RpXML.SelectSingleNode("//ReportPeriod/DateEnd").InnerText)
        ' CDate parses using the current culture. "MMddyy" gives six digits with no separators:
        ' two for the month, two for the day and two for the year.
        strCompInfo = Format(dteWork, "MMddyy")
        .DrawString(strCompInfo, NumberFont, myBrush, mp_leftmargin + 732, mp_topmargin + 223)

        ' FEIN #
        strCompInfo = PrArgs.RpXML.SelectSingleNode("//Company/FEIN").InnerText
        ' Dashes are stripped so the number prints as bare digits, for example "12-3456789"
        ' becomes "123456789".
        strCompInfo = strCompInfo.Replace("-", "")
        .DrawString(strCompInfo, NumberFont, myBrush, mp_leftmargin + 570, mp_topmargin + 280)

        ' Period Ending
        dteWork = CDate(PrArgs.RpXML.SelectSingleNode("//ReportPeriod/DateDue").InnerText)
        strCompInfo = Format(dteWork, "MMddyy")
        .DrawString(strCompInfo, NumberFont, myBrush, mp_leftmargin + 732, mp_topmargin + 280)

        ' Contact Telephone Number
        strCompInfo = PrArgs.RpXML.SelectSingleNode("//Contact/Telephone").InnerText
        .DrawString(strCompInfo, NumberFont, myBrush, mp_leftmargin + 195, mp_topmargin + 414)

        ' Contribution Rate
        strCompInfo = PrArgs.RpXML.SelectSingleNode("//UIData/UI_Rate").InnerText
        ' The rate is divided by 100 and formatted with no integer digit, so "2.6" becomes 0.026
        ' and prints ".026". Subtracting the measured width places the text's right edge at
        ' mp_leftmargin + 450.
        decValue = CDec(strCompInfo) / 100
        strCompInfo = Format(decValue, ".000")
        .DrawString(strCompInfo, NumberFont, myBrush, mp_leftmargin + 450 - .MeasureString(strCompInfo, NumberFont).Width, mp_topmargin + 658)
      End If

      ' Print the totals
      If PrArgs.IsDisplayed Or gq_PrGrids Then
        ' Total Wages
        strCompInfo = PrArgs.RpXML.SelectSingleNode("//UIData/UI_SubjectWages").InnerText
        ' Dropping the last three characters removes a ".nn" cents suffix, so "12345.67" prints
        ' "12345". A value shorter than three characters throws ArgumentOutOfRangeException. The
        ' right edge lands at mp_leftmargin + 400.
        strCompInfo = strCompInfo.Remove(strCompInfo.Length - 3, 3)
        .DrawString(strCompInfo, NumberFont, myBrush, mp_leftmargin + 400 - .MeasureString(strCompInfo, NumberFont).Width, mp_topmargin + 545)

        ' Excess Wages
        strCompInfo = PrArgs.RpXML.SelectSingleNode("//UIData/UI_ExcessWages").InnerText
        strCompInfo = strCompInfo.Remove(strCompInfo.Length - 3, 3)
        .DrawString(strCompInfo, NumberFont, myBrush, mp_leftmargin + 400 - .MeasureString(strCompInfo, NumberFont).Width, mp_topmargin + 583)

        ' Taxable Wages
        strCompInfo = PrArgs.RpXML.SelectSingleNode("//UIData/UI_TaxableWages").InnerText
        strCompInfo = strCompInfo.Remove(strCompInfo.Length - 3, 3)
        .DrawString(strCompInfo, NumberFont, myBrush, mp_leftmargin + 400 - .MeasureString(strCompInfo, NumberFont).Width, mp_topmargin + 621)

        ' Contribution
        strCompInfo = PrArgs.RpXML.SelectSingleNode("//UIData/UI_TaxDue").InnerText
        If CDec(strCompInfo) <> 0 Then
          .DrawString(strCompInfo, NumberFont, myBrush, mp_leftmargin + 450 - .MeasureString(strCompInfo, NumberFont).Width, mp_topmargin + 696)
        End If

        ' Interest
        strCompInfo = PrArgs.RpXML.SelectSingleNode("//UIData/UI_Interest").InnerText
        If CDec(strCompInfo) <> 0 Then
          .DrawString(strCompInfo, NumberFont, myBrush, mp_leftmargin + 450 - .MeasureString(strCompInfo, NumberFont).Width, mp_topmargin + 734)
        End If

        ' Penalty
        strCompInfo = PrArgs.RpXML.SelectSingleNode("//UIData/UI_Penalty").InnerText
        If CDec(strCompInfo) <> 0 Then
          .DrawString(strCompInfo, NumberFont, myBrush, mp_leftmargin + 450 - .MeasureString(strCompInfo, NumberFont).Width, mp_topmargin + 772)
        End If

        ' Balance
        strCompInfo = PrArgs.RpXML.SelectSingleNode("//UIData/UI_Balance").InnerText
        If CDec(strCompInfo) <> 0 Then
          .DrawString(strCompInfo, NumberFont, myBrush, mp_leftmargin + 450 - .MeasureString(strCompInfo, NumberFont).Width, mp_topmargin + 809)
        End If

        ' Credit
        strCompInfo = PrArgs.RpXML.SelectSingleNode("//UIData/UI_Credit").InnerText
        If CDec(strCompInfo) <> 0 Then
          .DrawString(strCompInfo, NumberFont, myBrush, mp_leftmargin + 450 - .MeasureString(strCompInfo, NumberFont).Width, mp_topmargin + 847)
        End If

        ' Net Payment Due
        strCompInfo = PrArgs.RpXML.SelectSingleNode("//UIData/UI_AmountDue").InnerText
        If CDec(strCompInfo) <> 0 Then
          .DrawString(strCompInfo, NumberFont, myBrush, mp_leftmargin + 450 - .MeasureString(strCompInfo, NumberFont).Width, mp_topmargin + 885)
        End If

        ' # of Employees in the Pay Period Including the 12th of the Month 1
        strCompInfo = PrArgs.RpXML.SelectSingleNode("//EmployeeCount/Month1").InnerText
        .DrawString(strCompInfo, NumberFont, myBrush, mp_leftmargin + 760 - .MeasureString(strCompInfo, NumberFont).Width, mp_topmargin + 658)

        ' # Of Employees in the Pay Period Including the 12th Of The Month 2
        strCompInfo = PrArgs.RpXML.SelectSingleNode("//EmployeeCount/Month2").InnerText
        .DrawString(strCompInfo, NumberFont, myBrush, mp_leftmargin + 760 - .MeasureString(strCompInfo, NumberFont).Width, mp_topmargin + 696)

        ' # Of Employees in the Pay Period Including the 12th Of The Month 3
        strCompInfo = PrArgs.RpXML.SelectSingleNode("//EmployeeCount/Month3").InnerText
        .DrawString(strCompInfo, NumberFont, myBrush, mp_leftmargin + 760 - .MeasureString(strCompInfo, NumberFont).Width, mp_topmargin + 734)

        ' 41.Total
        strCompInfo = PrArgs.RpXML.SelectSingleNode("//EmployeeCount/Total").InnerText
        .DrawString(strCompInfo, NumberFont, myBrush, mp_leftmargin + 760 - .MeasureString(strCompInfo, NumberFont).Width, mp_topmargin + 772)
      End If
    End With
    objPen.Dispose()
    myBrush.Dispose()
    fntCheckbox.Dispose()
    NumberFont.Dispose()
  End Sub

  Public Sub Print_Wagelist(ByVal ax_PageNode As XmlNode)
    ' Unlike Print_Primary, this method sets the margins to fixed values of -25 and -15 rather
    ' than shifting them from their current values.
    mn_leftmargin = -25
    mn_topmargin = -15

    mp_leftmargin = -25
    mp_topmargin = -15

    Dim objPen As New Pen(Color.Black)
    Dim objBolderPen As New Pen(Color.Black, 6)
    Dim myBrush As Brush = New SolidBrush(Color.Black)
    Dim myFont As Font
    Dim NumberFont As Font

    NumberFont = New System.Drawing.Font("Courier New", 12, FontStyle.Regular)

    With PrArgs.Graphics
      ' Print the form
      If PrArgs.IsDisplayed Or go_PrCheckbox Then
        ' Form Name
        myFont = New System.Drawing.Font("Arial", 13, FontStyle.Bold)
        .DrawString("Maryland Unemployment Insurance Quarterly Employment Report", myFont, myBrush, mn_leftmargin + 218, mn_topmargin + 25)
        myFont.Dispose()

        ' MR #
        myFont = New System.Drawing.Font("Courier New", 12, FontStyle.Regular)
        .DrawString("181818", myFont, myBrush, mn_leftmargin + 50, mn_topmargin + 42)
        myFont.Dispose()

        ' Proof Box
        .FillRectangle(myBrush, mn_leftmargin + 62, mn_topmargin + 75, 40, 40)

        ' Mailing Line 
        myFont = New System.Drawing.Font("Arial", 12, FontStyle.Regular)
        .DrawString(gs_PayrollProviderCode, myFont, myBrush, mp_leftmargin + 30, mp_topmargin + 1050)
        myFont.Dispose()
        ' Proof Box
        .FillRectangle(myBrush, mn_leftmargin + 398, mn_topmargin + 1045, 40, 40)
      End If

      Dim dteWork As Date
      Dim strOutput As String

      ' Print other
      If PrArgs.IsDisplayed Or gp_PrEmpCounts Then
        ' Company Name and Account Number (1)
        strOutput = PrArgs.RpXML.SelectSingleNode("//Company/Name").InnerText.ToUpper
        .DrawString(strOutput, NumberFont, mo_Brush, mp_leftmargin + 50, mp_topmargin + 171)

        strOutput = PrArgs.RpXML.SelectSingleNode("//Company/StateAccountUI").InnerText.ToUpper
        .DrawString(strOutput, NumberFont, mo_Brush, mp_leftmargin + 410, mp_topmargin + 171)

        ' Period Ended
        dteWork = CDate(PrArgs.RpXML.SelectSingleNode("//ReportPeriod/DateEnd").InnerText)
        strOutput = Format(dteWork, "MMddyy")
        .DrawString(strOutput, NumberFont, mo_Brush, mp_leftmargin + 580, mp_topmargin + 171)

        ' Period Ending
        dteWork = CDate(PrArgs.RpXML.SelectSingleNode("//ReportPeriod/DateDue").InnerText)
        strOutput = Format(dteWork, "MMddyy")
        .DrawString(strOutput, NumberFont, mo_Brush, mp_leftmargin + 712, mp_topmargin + 171)

      End If

      If PrArgs.IsDisplayed Or gq_PrGrids Then
        Dim lnIndex As Integer
        Dim xnEmployee As XmlNode

        lnIndex = 0

        ' Each Employee child of the page node gets a row 37.5 pixels below the previous one:
        ' index 0 at 228, index 2 at 303. The loop has no row limit, so the page node alone
        ' decides how many rows are drawn.
        For Each xnEmployee In ax_PageNode.SelectNodes("Employee")
          ' SSAN
          strOutput = xnEmployee.SelectSingleNode("SSAN").InnerText
          ' The SSAN prints as digits only, for example "123-45-6789" becomes "123456789".
          strOutput = strOutput.Replace("-", "")
          .DrawString(strOutput, NumberFont, mo_Brush, mp_leftmargin + 140, mp_topmargin + 228 + (lnIndex * 37.5))

          ' First Name Initial
          strOutput = xnEmployee.SelectSingleNode("FirstName").InnerText.ToUpper
          ' An empty first name draws nothing; otherwise only its first character is drawn.
          If strOutput.Length > 0 Then
            strOutput = strOutput.Substring(0, 1)
            .DrawString(strOutput, NumberFont, mo_Brush, mp_leftmargin + 359, mp_topmargin + 228 + (lnIndex * 37.5))
          End If

          ' Last Name
          strOutput = xnEmployee.SelectSingleNode("LastName").InnerText.ToUpper
          ' Last names are cut to three characters, so "SMITH" prints "SMI". Shorter names print
          ' whole.
          If strOutput.Length > 3 Then strOutput = strOutput.Substring(0, 3)
          .DrawString(strOutput, NumberFont, mo_Brush, mp_leftmargin + 468, mp_topmargin + 228 + (lnIndex * 37.5))

          ' UI Wages
          strOutput = xnEmployee.SelectSingleNode("UIWages").InnerText
          ' The same cents-dropping trim as the totals, right-aligned at 725. It throws
          ' ArgumentOutOfRangeException on text shorter than three characters.
          strOutput = strOutput.Remove(strOutput.Length - 3, 3)
          .DrawString(strOutput, NumberFont, mo_Brush, mp_leftmargin + 725 - .MeasureString(strOutput, NumberFont).Width, mp_topmargin + 228 + (lnIndex * 37.5))

          lnIndex += 1
        Next

        'Page Number
        strOutput = PrArgs.Page
        .DrawString(strOutput, NumberFont, mo_Brush, mp_leftmargin + 235 - .MeasureString(strOutput, NumberFont).Width, mp_topmargin + 1058)

        'Last Page
        strOutput = PrArgs.RpXML.SelectSingleNode("//WageList/LastPage").InnerText
        .DrawString(strOutput, NumberFont, mo_Brush, mp_leftmargin + 267 - .MeasureString(strOutput, NumberFont).Width, mp_topmargin + 1058)

        'Page UI Wages
        strOutput = PrArgs.RpXML.SelectSingleNode("//Page[@Number=" & PrArgs.Page & "]/UIWages").InnerText
        strOutput = strOutput.Remove(strOutput.Length - 3, 3)
        .DrawString(strOutput, NumberFont, mo_Brush, mp_leftmargin + 725 - .MeasureString(strOutput, NumberFont).Width, mp_topmargin + 1055)

      End If

    End With
    objPen.Dispose()
    objBolderPen.Dispose()
    myBrush.Dispose()
    NumberFont.Dispose()
  End Sub
#End Region
End Class
