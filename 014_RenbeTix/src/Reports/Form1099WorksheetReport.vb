' Builds a worksheet grid of recipients and exports it. A heading row is built with one column per
' configured report item, then one line per recipient holding the name plus one cell per item,
' padded with blank lines to fill the last page. Every Generate entry point first checks
' CanChangeLayout, which holds the permission check. Without permission the report is only reset;
' otherwise the worksheet is built and then displayed, printed, saved, posted or filed.
' WriteDelimitedFile turns the same XML into a delimited text file.
Imports RenbeTix.Support
Namespace Reports
Friend Class Form1099WorksheetReport
  Inherits ReportFileExporter

  Private Shared _reportName As String = "Form 1099 Worksheet"
  ''' <summary>
  ''' Both permission flags are combined into one value passed to Permissions.Checked.
  ''' </summary>
  Private Shared _permission As RenbeTix.Support.cEnum.UserPermission =
      (RenbeTix.Support.cEnum.UserPermission.ViewRecipient Or
       RenbeTix.Support.cEnum.UserPermission.Assign1099)
  Private Shared _metricTemplate As String = "RcWorksheets"

  Friend Sub New()
    SetReportIdentifier(RenbeTix.Support.cEnum.RpIdentifier.X1099Worksheet)
    ReportTitle = _reportName
    ' Holds the permission result, and every Generate method uses it to decide between building
    ' the worksheet and resetting the report.
    CanChangeLayout = AppState.Session.Permissions.Checked(_permission)
    HelpTopic = _metricTemplate
    ApplyPrinterSettings(False, False, "**", 0)
  End Sub

  Public Shared Function GetTitle() As String
    Return _reportName
  End Function

  Public Shared Function HasPermission() As Boolean
    Return AppState.Session.Permissions.Checked(_permission)
  End Function

  Public Shared Function GetWorksheetKey() As String
    Return _metricTemplate
  End Function

  'Custom members/functions/subs
  Friend Sub GenerateForItems(ByVal pol_Recipients As List(Of cListItem))
    ' Without permission the reset report is still shown in the display window.
    If Not CanChangeLayout Then
      ResetReport()
    Else
      BuildWorksheet(pol_Recipients, False)
    End If
    ShowDisplayWindow(True)
  End Sub

  Friend Sub GenerateAndShow(ByVal pol_Recipients As List(Of cListItem))
    If Not CanChangeLayout Then
      ResetReport()
    Else
      BuildWorksheet(pol_Recipients, False)
    End If
    ' Prints through PrintReport rather than opening the display window.
    PrintReport()
  End Sub

  Friend Sub GenerateAndPost(ByVal pol_Recipients As List(Of cListItem))
    ' Posting is reached only after a successful build; without permission the window is shown
    ' instead.
    If Not CanChangeLayout Then
      ResetReport()
      ShowDisplayWindow(True)
    Else
      Me.BuildWorksheet(pol_Recipients, False)
      DoPost()
    End If
  End Sub

  Friend Sub GenerateAndFile(ByVal pol_Recipients As List(Of cListItem))
    If Not CanChangeLayout Then
      ResetReport()
      ShowDisplayWindow(True)
    Else
      Me.BuildWorksheet(pol_Recipients, False)
      DoFile()
    End If
  End Sub

  Friend Sub GenerateForPrinter(ByVal ps_PrinterSettings As System.Drawing.Printing.PrinterSettings, ByVal pb_RowOrder As Boolean)
    If Not CanChangeLayout Then
      ResetReport()
    Else
      ' Both dates passed here are the current time, together with the printer chosen by the
      ' caller.
      SetDatesAndPrinter(Now(), Now(), "2009", ps_PrinterSettings)
      Dim DR As OleDb.OleDbDataReader
      Dim Recipients As New List(Of cListItem)
      ' Builds its own list of every recipient with Status 1, in ListPosition order, and builds
      ' with allRXs set to True so the tag setting is checked below.
      AppState.Session.Co.Cmd.CommandText = "SELECT Id FROM aRc WHERE Status = " & CStr(1) &
          " ORDER BY ListPosition"
      DR = AppState.Session.Co.Cmd.ExecuteReader
      Do While DR.Read
        Recipients.Add(New cListItem("", CInt(DR.Item("Id"))))
      Loop
      DR.Close()
      Me.BuildWorksheet(Recipients, True)
    End If
    ' True saves the report instead of printing it.
    If pb_RowOrder Then
      SaveReport()
    Else
      PrintReport()
    End If
  End Sub

  Public Sub BuildWorksheet(ByVal pol_Recipients As List(Of cListItem), Optional ByVal allRXs As Boolean = False)
    Dim CurrentYPosition As Single

    BuildReportXml()
    WriteLayoutXml()
    AddCompanyElement(False, False)
    AddReportPeriod()

    Dim HeadingWritten As Boolean
    Dim PageCount As Integer
    Dim rawData As String '< the raw, unformatted data
    Dim repItem As clsRpItem

    Dim PageNode, NewItemNode, HeadingNode, NewColumnNode As System.Xml.XmlElement
    Dim objCoCmp As ComparisonLine
    Dim objCoTax As TaxItem
    Dim rcJob As JobRecord
    Dim RxWk As Recipient
    Dim ReportDataNode As System.Xml.XmlElement
    Dim ColumnHeading1 As String
    Dim TagsPosition As Integer
    PageNode = Nothing
    NewItemNode = Nothing
    HeadingNode = Nothing
    NewColumnNode = Nothing

    'Create output document and headings
    ReportDataNode = Document.CreateElement("ReportData")
    HeadingNode = Document.CreateElement("Heading")
    For Each repItem In _rpItems
      NewColumnNode = Document.CreateElement("Column")
      ' The company name item, and any item with IdItem 0 outside the two recipient name and
      ' custom families, gets blank headings.
      If repItem.Family = cEnum.RpItemFamily.TableCo And repItem.IdItem = cEnum.TableCo.Name Then
        NewColumnNode.SetAttribute("Head1", "")
        NewColumnNode.SetAttribute("Head2", "")
      ElseIf repItem.IdItem = 0 And Not (repItem.Family = cEnum.RpItemFamily.TableRc_name) And Not (repItem.Family = cEnum.RpItemFamily.TableRc_custom) Then
        NewColumnNode.SetAttribute("Head1", "")
        NewColumnNode.SetAttribute("Head2", "")
      Else
        If IsNothing(repItem.Abbreviation) Then
          NewColumnNode.SetAttribute("Head1", "")
          NewColumnNode.SetAttribute("Head2", "")
        Else
          ' The abbreviation is split at its first CRLF: "Gross" CRLF "Pay" gives Head1 "Gross"
          ' and Head2 "Pay", skipping the two break characters. A break at index 0 fails the test
          ' below, so the whole text goes to Head1.
          TagsPosition = repItem.Abbreviation.IndexOf(vbCrLf)
          If TagsPosition > 0 Then
            NewColumnNode.SetAttribute("Head1", repItem.Abbreviation.Substring(0, TagsPosition))
            ColumnHeading1 = repItem.Abbreviation.Substring(TagsPosition + 2)
            If ColumnHeading1 = "(Filled-In)" Then
              ColumnHeading1 = ""
            End If
            NewColumnNode.SetAttribute("Head2", ColumnHeading1)
          Else
            NewColumnNode.SetAttribute("Head1", repItem.Abbreviation)
            NewColumnNode.SetAttribute("Head2", "")
          End If
        End If
      End If
      HeadingNode.AppendChild(NewColumnNode)
    Next
    HeadingNode.SetAttribute("Count", CStr(_rpItems.Count))
    ' For the full recipient list the tag is "None" unless the worksheet option is 2; calls with a
    ' caller-given list always use the stored tag.
    If allRXs And
        CInt(AppState.Session.Co.GetSetting("Recipient", "Worksheet Option", "0")) <> 2 Then
      HeadingNode.SetAttribute("Tag", "None")
    Else
      HeadingNode.SetAttribute("Tag", AppState.Session.Co.GetSetting("Recipient", "Worksheet Tag", ""))
    End If
    ReportDataNode.AppendChild(HeadingNode)

    'For each recipient in the list
    PageCount = 0
    HeadingWritten = True
    For Each RcInList As cListItem In pol_Recipients
      If HeadingWritten Then '     Start a new page
        PageCount = PageCount + 1
        ' The heading height is added once per page, for the single heading row.
        CurrentYPosition = Layout.StartPosition + Layout.HeadingHeight
        PageNode = Document.CreateElement("Page")
        PageNode.SetAttribute("Number", PageCount)
        HeadingWritten = False
      End If
      ' Each recipient is loaded, with its custom fields, once for every list entry.
      RxWk = New Recipient(RcInList.Id)
      RxWk.LoadCustomFields()
      NewItemNode = Document.CreateElement("Line")

      NewColumnNode = Document.CreateElement("Name")
      NewColumnNode.InnerText = RxWk.Name.FormattedAs(AppState.Session.Co.NameFormat)
      NewItemNode.AppendChild(NewColumnNode)


      ' Every report item adds exactly one Col, left empty when nothing matches, so the cells stay
      ' aligned with the heading columns.
      For Each repItem In _rpItems
        rawData = ""
        Select Case repItem.Family
          Case cEnum.RpItemFamily.TableCmParameter
            For Each objCoCmp In RxWk.CmpAL
              If objCoCmp.IdCoCmp = repItem.IdItem Then
                Select Case objCoCmp.Calculation
                  Case cEnum.CmpCalculation.Amount, cEnum.CmpCalculation.Values, cEnum.CmpCalculation.Wages
                    ' Rates show two to six decimals, so 1.5 gives 1.50 and 0.0765 gives 0.0765;
                    ' bases show exactly two decimals.
                    rawData = Format(objCoCmp.Rate, "0.00####")
                  Case Else
                    rawData = Format(objCoCmp.Basis, "0.00")
                End Select
                Exit For
              End If
            Next
          Case cEnum.RpItemFamily.TableCoTax
            For Each objCoTax In RxWk.TaxAL
              If objCoTax.IdCoTax = repItem.IdItem Then
                Select Case objCoTax.Calculation
                  Case cEnum.TaxCalculation.Rate, cEnum.TaxCalculation.RateLimit
                    rawData = Format(objCoTax.Rate, "0.00####")
                  Case cEnum.TaxCalculation.Maximum, cEnum.TaxCalculation.Wages
                    rawData = Format(objCoTax.Basis, "0.00")
                  Case Else
                    rawData = ""
                End Select
                Exit For
              End If
            Next
          Case cEnum.RpItemFamily.TableRc_name_i
            Select Case repItem.IdItem
              Case cEnum.TableRc_name.Ssan
                rawData = RxWk.SSAN
              Case cEnum.TableRc_name.FedID
                rawData = RxWk.FederalEIN
              Case cEnum.TableRc_name.DpArea
                rcJob = New JobRecord(RxWk.IdDp, cEnum.JobType.Department)
                rawData = rcJob.Abbreviation
              Case cEnum.TableRc_name.J1Area
                rcJob = New JobRecord(RxWk.IdJ1, cEnum.JobType.OneArea)
                rawData = rcJob.Abbreviation
              Case cEnum.TableRc_name.J2Area
                rcJob = New JobRecord(RxWk.IdJ2, cEnum.JobType.TwoArea)
                rawData = rcJob.Abbreviation
              Case cEnum.TableRc_name.J3Area
                rcJob = New JobRecord(RxWk.IdJ3, cEnum.JobType.ThreeArea)
                rawData = rcJob.Abbreviation
            End Select

          Case cEnum.RpItemFamily.TableRc_custom
            Select Case repItem.IdItem
              ' Only indexes 0 to 7 map to custom fields; any other index leaves the cell empty.
              Case 0 : rawData = RxWk.Custom0
              Case 1 : rawData = RxWk.Custom1
              Case 2 : rawData = RxWk.Custom2
              Case 3 : rawData = RxWk.Custom3
              Case 4 : rawData = RxWk.Custom4
              Case 5 : rawData = RxWk.Custom5
              Case 6 : rawData = RxWk.Custom6
              Case 7 : rawData = RxWk.Custom7
            End Select
        End Select

        NewColumnNode = Document.CreateElement("Col")
        NewColumnNode.InnerText = rawData
        NewItemNode.AppendChild(NewColumnNode)
      Next repItem
      PageNode.AppendChild(NewItemNode)

      CurrentYPosition = CurrentYPosition + (Layout.BodyHeight * 2.5)
      ' Each recipient takes 2.5 body heights, and the check looks one recipient ahead. With
      ' StartPosition 100, HeadingHeight 20, BodyHeight 10 and BreakPosition 200, Y runs 120, 145,
      ' 170 and 195, and at 195 the next step would reach 220, so each page holds three
      ' recipients.
      If (CurrentYPosition + (Layout.BodyHeight * 2.5)) > Layout.BreakPosition Then
        ReportDataNode.AppendChild(PageNode)
        HeadingWritten = True
      End If
    Next

    If Not HeadingWritten Then
      ' Pads the last page with blank lines until the next one would reach the break. The padding
      ' rows have an empty Name, so WriteDelimitedFile skips them.
      While (CurrentYPosition + (Layout.BodyHeight * 2.5)) < Layout.BreakPosition
        CurrentYPosition = CurrentYPosition + (Layout.BodyHeight * 2.5)
        NewItemNode = Document.CreateElement("Line")
        NewColumnNode = Document.CreateElement("Name")
        NewColumnNode.InnerText = ""
        NewItemNode.AppendChild(NewColumnNode)
        For Each repItem In _rpItems
          NewColumnNode = Document.CreateElement("Col")
          NewColumnNode.InnerText = ""
          NewItemNode.AppendChild(NewColumnNode)
        Next
        PageNode.AppendChild(NewItemNode)
      End While
      ReportDataNode.AppendChild(PageNode)
    End If
    Document.DocumentElement.AppendChild(ReportDataNode)
    ' An empty list builds no Page element, yet still reports one page.
    If PageCount = 0 Then PageCount = 1
    LastPage2 = PageCount
  End Sub


  Friend Overrides Sub WriteDelimitedFile()
    ' Supplies the delimiter, the quoting and heading options, and the output path.
    Dim RpFile As New RenbeTix.cRpFile(Identifier2)
    Dim SrFile As System.IO.StreamWriter
    Dim LineDelim As String
    Dim Quotes As String
    If RpFile.OptionQuotes Then
      Quotes = Chr(34)
    Else
      Quotes = ""
    End If

    Select Case RpFile.Delimiter
      Case RenbeTix.Support.cEnum.RpDelimiter.Tab
        LineDelim = vbTab
      Case RenbeTix.Support.cEnum.RpDelimiter.Comma
        LineDelim = ","
      Case RenbeTix.Support.cEnum.RpDelimiter.SemiColon
        LineDelim = ";"
      Case RenbeTix.Support.cEnum.RpDelimiter.Space
        LineDelim = " "
      ' An unknown delimiter writes the fields with nothing between them.
      Case Else
        LineDelim = ""
    End Select

    Dim Col, row As System.Xml.XmlNode
    Dim strHead1, strHead2 As String

    Try
      SrFile = New System.IO.StreamWriter(RpFile.FileSpec)

      ' The heading row starts with Name, then joins Head1 and Head2 of each column with a space.
      If RpFile.OptionHeading Then
        SrFile.Write(Quotes)
        SrFile.Write("Name")
        SrFile.Write(Quotes)

        For Each Col In Document.SelectNodes("//ReportData/Heading/Column")
          strHead1 = Col.Attributes("Head1").Value.Trim
          strHead2 = Col.Attributes("Head2").Value.Trim
          If strHead2.Length > 0 Then
            strHead1 = strHead1 & " " & strHead2
          End If
          SrFile.Write(LineDelim)
          SrFile.Write(Quotes)
          SrFile.Write(strHead1)
          SrFile.Write(Quotes)
        Next
        SrFile.WriteLine("")
      End If

      ' Reads every Line under every Page, and skips the blank padding rows by their empty Name.
      For Each row In Document.SelectNodes("//Page/Line")
        strHead1 = row.SelectSingleNode("Name").InnerText.Trim
        If strHead1.Length > 0 Then
          SrFile.Write(Quotes)
          SrFile.Write(row.SelectSingleNode("Name").InnerText.Trim)
          SrFile.Write(Quotes)
          For Each Col In row.SelectNodes("Col")
            SrFile.Write(LineDelim)
            SrFile.Write(Quotes)
            SrFile.Write(Col.InnerText)
            SrFile.Write(Quotes)
          Next
          SrFile.WriteLine("")
        End If
      Next
      SrFile.Close()
      MessageBox.Show("The file has been created successfully", "Report File", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

    Catch DNFE As System.IO.DirectoryNotFoundException
      ' Every failure ends in a message box, and nothing is rethrown to the caller.
      MessageBox.Show("Could not open the file", "Invalid Path", MessageBoxButtons.OK, MessageBoxIcon.Error)
    Catch UAE As System.UnauthorizedAccessException
      MessageBox.Show("Access to the file was denied", "Access Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
    Catch ex As Exception
      MessageBox.Show(ex.ToString)
    End Try
  End Sub

End Class
End Namespace
