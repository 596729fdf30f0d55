' Builds the XML documents behind four printouts: a paged log made from supplied text lines,
' submitter labels for magnetic media, a payment list read from the database, and an empty layout
' preview. Each constructor sets the report identity and layout flags. Each Generate method then
' fills the inherited Document through the base steps BuildReportXml, WriteLayoutXml,
' AddCompanyElement and, for most reports, AddReportPeriod, and adds its own data element before
' showing or printing the result. Page breaks are worked out by adding Layout row heights to a
' running Y position and closing a page once it passes Layout.BreakPosition. LastPage2 is set to
' the resulting page count at the end of every build.
Namespace Reports
Friend Class Form1099FilingLogReport
  Inherits ReportPrinterBase

  'Custom members/functions/subs
  Private _lines() As String
  ''' <summary>
  ''' Shared so that GetTitle can return the same title without creating an instance.
  ''' </summary>
  Private Shared _reportName As String = "Form 1099 Electronic Filing Log"
  ''' <summary>
  ''' Used both as the help topic and as the key returned by GetProcessingKey.
  ''' </summary>
  Private Shared _metricTemplate As String = "MM1099Processing"

  ''' <summary>
  ''' The first two entries of lines become the two headings and every later entry becomes one item
  ''' row, so the array must hold at least two elements or CreateReport fails on _lines(0) or
  ''' _lines(1).
  ''' </summary>
  Friend Sub New(ByVal lines() As String)
    Identifier2 = RenbeTix.Support.cEnum.RpIdentifier.X1099Processing
    ReportTitle = _reportName
    CanChangeLayout = True
    IsPageNumbered = False
    HelpTopic = _metricTemplate
    _lines = lines
    ApplyPrinterSettings(False, False, "**", 0)
  End Sub

  Public Shared Function GetTitle() As String
    Return _reportName
  End Function

  ''' <summary>
  ''' Always returns True, unlike the permission check that TaxDepositReport exposes through
  ''' HasPermission.
  ''' </summary>
  Public Shared Function IsAlwaysEnabled() As Boolean
    Return True
  End Function

  Public Shared Function GetProcessingKey() As String
    Return _metricTemplate
  End Function

  'Custom members/functions/subs
  Public Sub Generate()
    ' The document must be complete before the display window renders it.
    CreateReport()
    ShowDisplayWindow(True)
  End Sub

  Private Sub CreateReport()
    ' Used both as the first item index in _lines and as the number of heading rows that push down
    ' the starting Y position.
    Const HeadingLines As Integer = 2
    Dim PageCount As Integer
    Dim HeadingWritten As Boolean
    Dim ItemIdx As Integer
    Dim ReportDataNode, PageNode, NewItemNode, HeadingNode1, HeadingNode2 As System.Xml.XmlElement
    Dim CurrentYPosition As Single

    PageNode = Nothing

    ' The base document is created first; ReportDataNode is only attached to it at the end, after
    ' all its pages are built.
    BuildReportXml()
    AddCompanyElement(False, False)
    AddReportPeriod()
    WriteLayoutXml()
    ReportDataNode = Document.CreateElement("ReportData")
    HeadingNode1 = Document.CreateElement("Heading1")
    HeadingNode1.InnerText = _lines(0)
    ReportDataNode.AppendChild(HeadingNode1)
    HeadingNode2 = Document.CreateElement("Heading2")
    HeadingNode2.InnerText = _lines(1)
    ReportDataNode.AppendChild(HeadingNode2)

    ' True means a new page must be opened before the next item, so the first item always creates
    ' page 1 and PageNode is never Nothing at the AppendChild below.
    HeadingWritten = True
    For ItemIdx = HeadingLines To _lines.GetUpperBound(0)
      If HeadingWritten Then
        PageCount = PageCount + 1
        PageNode = Document.CreateElement("Page")
        PageNode.SetAttribute("Number", PageCount)
        HeadingWritten = False
        ' Example with StartPosition 100, HeadingHeight 20, BodyHeight 15 and BreakPosition 160: Y
        ' starts at 140, the first item brings it to 155 and stays, the second brings it to 170,
        ' which is past 160, so pages hold two items each.
        CurrentYPosition = Layout.StartPosition + (Layout.HeadingHeight * HeadingLines)
      End If
      NewItemNode = Document.CreateElement("Item")
      NewItemNode.InnerText = _lines(ItemIdx)
      PageNode.AppendChild(NewItemNode)
      CurrentYPosition = CurrentYPosition + Layout.BodyHeight
      ' The page is closed after the row that crosses the break, so the last row on a page may sit
      ' just past BreakPosition.
      If CurrentYPosition > Layout.BreakPosition Then
        ReportDataNode.AppendChild(PageNode)
        HeadingWritten = True
      End If
    Next
    ' Attaches a partly filled last page; a page closed inside the loop has already been attached.
    ' With only the two heading lines the loop never runs, no Page element exists and PageCount
    ' stays 0.
    If Not HeadingWritten Then
      ReportDataNode.AppendChild(PageNode)
    End If
    Document.DocumentElement.AppendChild(ReportDataNode)
    LastPage2 = PageCount
  End Sub

End Class


''' <summary>
''' Lays out submitter labels 30 to a page, starting from the sheet position held in
''' LabelStartPosition.
''' </summary>
Friend Class MagMediaLabelsReport
  Inherits LabelPrinter

  Friend Sub New()
    ReportTitle = "Mag-Media Labels"
    Identifier2 = RenbeTix.Support.cEnum.RpIdentifier.MagMediaLabels
    CanChangeLayout = True
    IsPageNumbered = False
  End Sub

  'Custom members/functions/subs
  Friend Sub Generate()
    CreateReport()
    ShowDisplayWindow(True)
  End Sub

  Private Sub CreateReport()
    Dim MultiVolume As Boolean
    Dim NeedNewPage As Boolean
    Dim SubmitterFein As String
    Dim SubmitterPhone As String
    Dim SubmitterName As String
    Dim SubmitterAddress As String
    Dim InvNum As Decimal
    Dim Idx As Integer
    Dim PageCount As Integer
    Dim ReportDataNode As System.Xml.XmlElement
    Dim NewPageNode As System.Xml.XmlElement
    Dim LineNode As System.Xml.XmlElement
    Dim FirstLine As String
    Dim InvNumStr As String

    ReportDataNode = Nothing
    NewPageNode = Nothing
    LineNode = Nothing

    ' Options must be loaded before ReadDefaultSetting is asked for the label option.
    LoadOptions(RenbeTix.Support.cEnum.RpIdentifier.MagMediaLabels)
    ' Only the exact value "Multi" turns on multi-volume numbering; any other stored value, or
    ' none, means individual labels.
    If ReadDefaultSetting(Identifier2, "MM Label Option", "Individual") = "Multi" Then
      MultiVolume = True
    Else
      MultiVolume = False
    End If
    SubmitterFein = AppState.Program.GetSetting("Mag Media Submitter", "FEIN", "")
    SubmitterPhone = AppState.Program.GetSetting("Mag Media Submitter", "Telephone", "")
    SubmitterName = AppState.Program.GetSetting("Mag Media Submitter", "Name", "")
    ' City, state and postal code are trimmed and joined with single spaces, so a missing part
    ' leaves an extra space in the line.
    SubmitterAddress = AppState.Program.GetSetting("Mag Media Submitter", "City", "").Trim() & " "
    SubmitterAddress &= AppState.Program.GetSetting("Mag Media Submitter", "State", "").Trim() & " "
    SubmitterAddress &= AppState.Program.GetSetting("Mag Media Submitter", "Postal Code", "").Trim()

    NeedNewPage = True
    PageCount = 0

    System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

    For Idx = 1 To LabelCount
      If NeedNewPage Then
        PageCount = PageCount + 1
        ' The page number is built into the element name (Page1, Page2 and so on) rather than set
        ' as a Number attribute as in the other reports.
        ReportDataNode = Document.CreateElement("Page" & PageCount)
        NeedNewPage = False
      End If
      NewPageNode = CreateLabelElement(LabelStartPosition)
      LineNode = Document.CreateElement("Line")
      LineNode.InnerText = "SSA AWR MMREF-1"
      NewPageNode.AppendChild(LineNode)
      LineNode = Document.CreateElement("Line")
      LineNode.InnerText = SubmitterFein & "       " & SubmitterPhone
      NewPageNode.AppendChild(LineNode)
      LineNode = Document.CreateElement("Line")
      LineNode.InnerText = SubmitterName
      NewPageNode.AppendChild(LineNode)
      LineNode = Document.CreateElement("Line")
      LineNode.InnerText = SubmitterAddress
      NewPageNode.AppendChild(LineNode)

      ' Re-read for every label, so every label starts from the same stored base value.
      InvNumStr = AppState.Program.GetSetting("Mag Media Submitter", "Inventory Number", "1")
      ' In individual mode a numeric base is raised by the label index: base 100 with three labels
      ' gives INV# 100, 101 and 102. In multi-volume mode, or when the value is not numeric, every
      ' label shows the stored text unchanged.
      If Not MultiVolume And IsNumeric(InvNumStr) Then
        InvNum = CDec(InvNumStr)
        InvNum = InvNum + CDec(Idx - 1)
        InvNumStr = CStr(InvNum)
      End If
      FirstLine = "INV# " & InvNumStr
      If Not MultiVolume Then
        FirstLine &= "          VOL. 1 OF 1"
      Else
        ' With LabelCount 3 this gives VOL. 1 OF 3, VOL. 2 OF 3 and VOL. 3 OF 3 under one shared
        ' inventory number.
        FirstLine &= "          VOL. " & Idx & " OF " & LabelCount
      End If
      LineNode = Document.CreateElement("Line")
      LineNode.InnerText = FirstLine
      NewPageNode.AppendChild(LineNode)

      ReportDataNode.AppendChild(NewPageNode)

      LabelStartPosition += 1
      ' Positions 0 to 29 fit on one sheet. Starting at 25 with 8 labels puts 5 labels on page 1
      ' (25 to 29) and 3 on page 2 (0 to 2), since the position resets to 0 after each full sheet.
      If LabelStartPosition > 29 Then
        Document.DocumentElement.AppendChild(ReportDataNode)
        NeedNewPage = True
        LabelStartPosition = 0
      End If
    Next
    ' With LabelCount 0 nothing is attached and PageCount stays 0.
    If Not NeedNewPage Then
      Document.DocumentElement.AppendChild(ReportDataNode)
    End If
    LastPage2 = PageCount

    System.Windows.Forms.Cursor.Current = Cursors.Default

  End Sub

End Class

Friend Class TaxDepositReport
  Inherits ReportPrinterBase

  Private Shared _reportName As String = "Tax Deposit and Deduction Payment List"
  ''' <summary>
  ''' Decides both whether the layout can be changed and what HasPermission reports.
  ''' </summary>
  Private Shared _permission As RenbeTix.Support.cEnum.UserPermission = RenbeTix.Support.cEnum.UserPermission.ViewPayments

  Friend Sub New()
    Identifier2 = RenbeTix.Support.cEnum.RpIdentifier.X1099Pay
    ReportTitle = _reportName
    CanChangeLayout = AppState.Session.Permissions.Checked(_permission)
    IsPageNumbered = False
    ' The period is blank for this report.
    Period = ""
    ApplyPrinterSettings(False, False, "**", 0)
  End Sub

  Public Shared Function GetTitle() As String
    Return _reportName
  End Function

  Public Shared Function HasPermission() As Boolean
    Return AppState.Session.Permissions.Checked(_permission)
  End Function

  Friend Sub Generate()
    CreatePaymentReport()
    ' Sends the report straight to the printer instead of opening the display window.
    PrintReport()
  End Sub

  'Custom members/functions/subs
  Private Sub CreatePaymentReport()
    Dim DR As System.Data.OleDb.OleDbDataReader
    Dim HeadingWritten As Boolean
    Dim AmtPayment As Decimal
    Dim DatePayment As Date
    Dim TotalAmount As Decimal

    Dim PaymentIdMode As Integer
    Dim PaymentSortByIdx As Integer
    Dim PaymentSortOrderIdx As Integer
    Dim iTaxPeriodId As Integer
    Dim CheckNumber As Integer
    Dim PageNumber As Integer
    Dim LineNumber As Integer
    Dim CurrentYPosition As Single
    Dim S As String

    Dim ReportDataNode As System.Xml.XmlElement
    Dim PageNode As System.Xml.XmlElement = Nothing
    Dim LineNode As System.Xml.XmlElement = Nothing

    System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
    ' These stored settings, with their defaults, are passed unchanged into the query built by
    ' TaxDeposit.PmtSelect.
    PaymentIdMode = CInt(AppState.Session.Co.GetSetting("Payment", "Include Id", "-1"))
    iTaxPeriodId = CInt(AppState.Session.Co.GetSetting("Payment", "Period Index", "0"))
    PaymentSortByIdx = CInt(AppState.Session.Co.GetSetting("Payment", "Sort By Index", "3"))
    PaymentSortOrderIdx = CInt(AppState.Session.Co.GetSetting("Payment", "Sort Order Index", "1"))

    BuildReportXml()
    WriteLayoutXml()
    AddCompanyElement(False, False)
    AddReportPeriod()
    ReportDataNode = Document.CreateElement("ReportData")

    TotalAmount = 0
    HeadingWritten = True
    AppState.Session.Co.Cmd.CommandText = TaxDeposit.PmtSelect(PaymentIdMode, iTaxPeriodId,
                                          PaymentSortByIdx, PaymentSortOrderIdx)
    DR = AppState.Session.Co.Cmd.ExecuteReader
    Do While DR.Read
      If HeadingWritten Then
        PageNumber += 1
        PageNode = Document.CreateElement("Page")
        PageNode.SetAttribute("Number", PageNumber)
        HeadingWritten = False
        ' Unlike the other reports, no heading height is added to the starting Y position.
        CurrentYPosition = Layout.StartPosition
      End If

      LineNode = Document.CreateElement("Line")
      LineNode.InnerText = CStr(DR.Item("Title"))
      LineNumber = CInt(DR.Item("QuarterApply"))
      ' The value -1000 stands for no quarter and leaves the attribute blank; the month column
      ' below uses the same rule.
      If LineNumber = -1000 Then
        LineNode.SetAttribute("Quarter", "")
      Else
        LineNode.SetAttribute("Quarter", RenbeTix.Support.cGen.QuarterAsString3(LineNumber))
      End If
      LineNumber = CInt(DR.Item("MonthApply"))
      If LineNumber = -1000 Then
        LineNode.SetAttribute("Month", "")
      Else
        LineNode.SetAttribute("Month", RenbeTix.Support.cGen.MonthsAsString3(LineNumber))
      End If
      DatePayment = CDate(DR.Item("DateOfPayment"))
      ' A payment dated 1/1/1753 is printed with a blank date.
      If DatePayment = #1/1/1753# Then
        LineNode.SetAttribute("Date", "")
      Else
        LineNode.SetAttribute("Date", Format(DatePayment, AppState.Session.Co.DateFormat))
      End If
      CheckNumber = CInt(DR.Item("CheckNumber"))
      ' -1000 prints blank, -1 prints None, and -2 prints the EFTPSNumber column in place of a
      ' check number; every other value prints as the number itself.
      Select Case CheckNumber
        Case -1000
          S = ""
        Case -1
          S = "None"
        Case -2
          S = CStr(DR.Item("EFTPSNumber"))
        Case Else
          S = CStr(CheckNumber)
      End Select
      LineNode.SetAttribute("CheckNumber", S)
      AmtPayment = CDec(DR.Item("PaymentAmount"))
      LineNode.SetAttribute("Amount", Format(AmtPayment, "0.00"))
      TotalAmount = TotalAmount + AmtPayment
      PageNode.AppendChild(LineNode)

      CurrentYPosition = CurrentYPosition + Layout.BodyHeight
      ' Looks one row ahead, closing the page when the next row would cross the break. With
      ' StartPosition 100, BodyHeight 15 and BreakPosition 160, Y after rows 1 to 4 is 115, 130,
      ' 145 and 160, and only at 160 does 160 + 15 pass the break, so each page holds four rows.
      If (CurrentYPosition + Layout.BodyHeight) > Layout.BreakPosition Then
        ReportDataNode.AppendChild(PageNode)
        HeadingWritten = True
      End If
    Loop
    DR.Close()

    ' With no payment rows, a page 1 is created so that the total line still has a place.
    If PageNode Is Nothing Then
      PageNode = Document.CreateElement("Page")
      PageNode.SetAttribute("Number", "1")
    End If

    ' The total goes onto the current PageNode. If that page was already closed in the loop,
    ' AppendChild below moves the same node to the end again rather than duplicating it.
    LineNode = Document.CreateElement("Line")
    LineNode.InnerText = "Total"
    LineNode.SetAttribute("Quarter", "")
    LineNode.SetAttribute("Month", "")
    LineNode.SetAttribute("Date", "")
    LineNode.SetAttribute("CheckNumber", "")
    LineNode.SetAttribute("Amount", Format(TotalAmount, "0.00"))
    PageNode.AppendChild(LineNode)

    ReportDataNode.AppendChild(PageNode)

    Document.DocumentElement.AppendChild(ReportDataNode)
    ' Matches the page created above for an empty result.
    If PageNumber = 0 Then
      PageNumber = 1
    End If
    LastPage2 = PageNumber
    AppState.MainForm.ProgressEnd()

    System.Windows.Forms.Cursor.Current = Cursors.Default

  End Sub

End Class

Friend Class LayoutPreviewReport
  Inherits ReportPrinterBase

  ''' <summary>
  ''' Shows the given layout applied to an empty document, with its paper settings copied onto
  ''' Document2.
  ''' </summary>
  Public Sub New(ByVal ao_Layout As RenbeTix.cRxLayout)
    Identifier2 = RenbeTix.Support.cEnum.RpIdentifier.LayoutPreview
    ReportTitle = "Layout Preview Report"
    CanChangeLayout = True
    IsPageNumbered = False
    Layout = ao_Layout

    Dim PrinterSettings As System.Drawing.Printing.PrinterSettings = Document2.PrinterSettings

    Dim PaperSize As New System.Drawing.Printing.PaperSize
    ' The loop variable keeps its last value, so if no paper size matches the layout kind, the
    ' last size in the list is used.
    For Each PaperSize In PrinterSettings.PaperSizes
      If PaperSize.Kind = Layout.PaperSizeKind Then
        Exit For
      End If
    Next
    Dim PaperSource As New System.Drawing.Printing.PaperSource
    For Each PaperSource In PrinterSettings.PaperSources
      ' A source is taken only when both its kind and its name match the layout; as with paper
      ' size, the last one listed is used when none matches.
      If PaperSource.Kind = ao_Layout.PaperSourceKind Then
        If PaperSource.SourceName = Layout.PaperSourceName Then
          Exit For
        End If
      End If
    Next
    Dim PS As New System.Drawing.Printing.PageSettings
    PS.PaperSize = PaperSize
    PS.PaperSource = PaperSource
    PS.Landscape = Layout.Landscape
    Document2.DefaultPageSettings = PS
  End Sub

  'Custom members/functions/subs
  Public Sub Generate()
    BuildPreview()
    ShowDisplayWindow(True)
  End Sub

  ''' <summary>
  ''' No data section is added, so the preview is always one page holding only the layout and the
  ''' company element.
  ''' </summary>
  Public Sub BuildPreview()
    BuildReportXml()
    WriteLayoutXml()
    AddCompanyElement(False, False)
    LastPage2 = 1
  End Sub

End Class

End Namespace
