Imports RenbeTix.Support

Namespace Reports
Friend Class ReportForm2 : Inherits ReportFileExporter

   Private Shared pp As RenbeTix.Support.cEnum.UserPermission = RenbeTix.Support.cEnum.UserPermission.rp_reports

   Friend Sub New( _
                   ByVal p_rpid As RenbeTix.Support.cEnum.RpIdentifier _
   )
      'This routine is executed every time a 1099-reports menu selection is made.
      SetReportIdentifier(p_rpid)

      ' The same permission gates both interactive and direct runs. Without it, the report is
      ' reset rather than built.
      CanChangeLayout = AppState.Session.Permissions.Checked(pp)
      HelpTopic = GetElementName(p_rpid)

      'Setup parameters specific to 1099 reports
      Select Case p_rpid
         ' The summary report takes a different date range setting and default from the other 1099
         ' reports.
         Case RenbeTix.Support.cEnum.RpIdentifier.PD1099_Summary
            AllowableDates2 = 4
            DefaultDates2 = 3
         Case Else 'All the rest of 1099 reports
            AllowableDates2 = 1
            DefaultDates2 = 2
      End Select

      ApplyPrinterSettings(False, False, "**", 0)

   End Sub   'New

   Private Shared Function GetElementName(ByVal p_rpid As RenbeTix.Support.cEnum.RpIdentifier) As String
      'set the name of the xml element that corresponds to this report
      Select Case p_rpid
         Case RenbeTix.Support.cEnum.RpIdentifier.PD1099_Summary
            Return "RpPD1099_Summary"
         Case RenbeTix.Support.cEnum.RpIdentifier.SM1099_Overview
            Return "RpSM1099_Overview"
         ' Any id that is not listed above falls through to the user-defined element name.
         Case Else 'RenbeTix.Support.cEnum.RpIdentifier.SM1099_UserDefined
            Return "RpSM1099_UserDefined"
      End Select
   End Function   'GetElementName

   ''' <summary>
   ''' p_rpid is not used, so every 1099 report shares a single permission.
   ''' </summary>
   Public Shared Function HasPermission(ByVal p_rpid As RenbeTix.Support.cEnum.RpIdentifier) As Boolean
      'report caller calls this routine to determine if caller's user has permission to display
      'and work with this report
      Return AppState.Session.Permissions.Checked(pp)
   End Function   'HasPermission

   Public Shared Function GetReportCode(ByVal p_rpid As RenbeTix.Support.cEnum.RpIdentifier) As String
      'returns: the name of the report's xml element
      Return GetElementName(p_rpid)
   End Function   'GetReportCode

   Public Sub RunReport()
      'print start
      ' gather report data
      ' send report data to printer
      ' print end
      If Not CanChangeLayout Then
         'no permission
         ResetReport()
         ShowDisplayWindow(True)
      Else

         'show the parameter dialog box
         If PromptDates("") = Windows.Forms.DialogResult.OK Then

            'gather the report data
            WriteReportXml()
            ShowDisplayWindow(True)

         Else

            'invoker escaped out of the parameter selection box, remove the form from the form stack
            'without invoking its Form_Unload event.  that is, pop off the form stack.
            AppState.Session.FormStack.Pop()

         End If

      End If
   End Sub   'RunReport

   Public Sub RenderReport( _
                      ByVal pDateFrom As System.DateTime, _
                      ByVal pDateThru As System.DateTime, _
                      ByVal p_Report As String, _
                      ByVal p_Printer As System.Drawing.Printing.PrinterSettings, _
                      ByVal p_Preview As Boolean _
   )
      'print start
      ' gather report data
      ' send report data to printer
      ' print end
      If Not CanChangeLayout Then
         'no permission
         ResetReport()
      Else
         'set the report parameters
         SetDatesAndPrinter(pDateFrom, pDateThru, p_Report, p_Printer)

         'gather the report data
         WriteReportXml()
      End If

      'send the report data to the printer
      If p_Preview Then
         ' The output step runs whether or not the user has permission. When p_Preview is set, the
         ' report is saved instead of printed.
         SaveReport()
      Else
         PrintReport()
      End If

   End Sub   'RenderReport

   Public Sub WriteReportXml()
      'gather all report data and insert it into report data xml
      'read the report parameter values
      Dim pNumberOfIds As Integer = CType(ReadDefaultSetting("Include Data", "0"), Integer)   '0=New, 1=Edits
      ' The settings are read as strings and converted with CType. A value that is not numeric
      ' raises InvalidCastException.
      Dim pLinesPerRow As Integer = CType(ReadDefaultSetting("Lines Per Row", "1"), Integer)
      Dim pColumnsPerPage As Integer = CType(ReadDefaultSetting("Columns Per Page", "2"), Integer)

      Dim pitem As clsRpItem
      Dim pRowArrayList As RowDataType
      Dim pSmArrayList As SmItemType
      Dim XmlReportData, XmlPageNode, XmlRowNode, XmlItemNode, XmlHelper As System.Xml.XmlElement
      Dim pText As String
      Dim PositionY As Single
      Dim pLineSpace As Single
      ' Extra spacing between rows is added only when each row spans more than one line.
      If pLinesPerRow = 1 Then
         pLineSpace = 0.0!
      Else
         pLineSpace = 0.8!
      End If

      BuildReportXml()
      WriteLayoutXml()
      AddCompanyElement(False, False)
      AddReportPeriod()

      'Create the root element of the report and put it into the DOM
      'Create for this root element a child element LinesPerRow
      'Assign to LinesPerRow this report's lines
      'Append element 'ReportData' that contains interesting report data
      'Finally append this child element to the root element
      ' [ReportData]
      '     [LinesPerRow]1|2[/LinesPerRow]
      '     [ColumnsPerPage]n[/ColumnsPerPage]
      '     [Heading]
      '       [Item Line="1" Column="1"]abbreviation[/Item]
      '       .
      '       .
      '     [/Heading]
      '
      '     [Page Number="1"]
      '       [Row Type="Data"]
      '         For each item in the row
      '             [Item Line="1" Column="1"]text or amount[/Item]
      '         Next
      '       [/Row]
      '       .
      '       .
      '     [/Page]
      '
      '     .
      '     .
      ' [/ReportData]

      'Create the root element of the report and put it into the DOM
      XmlReportData = Document.CreateElement("ReportData")

      Dim BodyStartY As Single = Layout.StartPosition

      'Create for this root element a child element LinesPerRow, assign its value, and append it to the root element.
      XmlHelper = Document.CreateElement("LinesPerRow")
      XmlHelper.InnerText = CType(pLinesPerRow, String)
      XmlReportData.AppendChild(XmlHelper)

      'Create for this root element a child element ColumnsPerPage, assign its value, and append it to the root element.
      XmlHelper = Document.CreateElement("ColumnsPerPage")
      XmlHelper.InnerText = CType(pColumnsPerPage, String)
      XmlReportData.AppendChild(XmlHelper)

      'Create the child element Heading and have it appended to the root element
      'Iterate through each report item and add it to the heading element passing to it
      'the item's attributes, Line and Column, and value.  Eachtime through
      'the loop, append the child element to the heading element
      XmlHelper = Document.CreateElement("Heading")
      For Each pitem In _rpItems
         XmlItemNode = Document.CreateElement("Item")
         XmlItemNode.SetAttribute("Line", CType(pitem.LinNumber, String))
         XmlItemNode.SetAttribute("Column", CType(pitem.ColNumber, String))
         XmlItemNode.InnerText = pitem.Abbreviation
         XmlHelper.AppendChild(XmlItemNode)
      Next
      XmlReportData.AppendChild(XmlHelper)

      ' The body starts below the heading lines plus half a heading line. For example, with 2
      ' lines per row and a heading height of h, it starts 2.5h below StartPosition.
      BodyStartY += Layout.HeadingHeight * pLinesPerRow + Layout.HeadingHeight / 2  'Heading with its blue line

      'Iterate through each Row of the report data.
      'Create and append a child element for each Page passing to it the page's attribute, Number, and its current value.
      'Iterate through each Item of a Row, create a child for it and add it to the actual Row child.
      Dim pPageNumber As Integer = 0
      Dim CurrentPageIsEmpty As Boolean = True
      For Each pRowArrayList In GetArrayList(pNumberOfIds)

         ' Pages are created lazily, at the first row that needs one. This avoids appending an
         ' empty page after a break that falls on the last row.
         If CurrentPageIsEmpty Then
            pPageNumber += 1
            PositionY = BodyStartY
            XmlPageNode = Document.CreateElement("Page")
            XmlPageNode.SetAttribute("Number", pPageNumber)
            CurrentPageIsEmpty = False
         End If

         XmlRowNode = Document.CreateElement("Row")
         If pRowArrayList.IsTotal Then
            XmlRowNode.SetAttribute("Type", "Total")
         Else
            XmlRowNode.SetAttribute("Type", "Data")
         End If

         For Each pSmArrayList In pRowArrayList.SmItemAL
            XmlItemNode = Document.CreateElement("Item")
            XmlItemNode.SetAttribute("Line", pSmArrayList.LinNumber)
            XmlItemNode.SetAttribute("Column", pSmArrayList.ColNumber)

            'determine and set pText
            Select Case pSmArrayList.Family
               Case cEnum.sdCodeType.Text, cEnum.sdCodeType.Undefined, cEnum.sdCodeType.Heading, _
                   cEnum.sdCodeType.PayCheckNumber
                  pText = pSmArrayList.Text
               Case cEnum.sdCodeType.Blank
                  pText = ""
               Case Else
                  ' An amount item with IdItem 0 has no source, so it prints blank instead of
                  ' "0.00".
                  If pSmArrayList.IdItem = 0 Then
                     pText = ""
                  Else
                     ' The format has two decimals and no thousands separator. For example, 1234.5
                     ' prints as "1234.50".
                     pText = Format(pSmArrayList.Amount, "0.00")
                  End If
            End Select

            XmlItemNode.InnerText = pText
            XmlRowNode.AppendChild(XmlItemNode)
         Next

         XmlPageNode.AppendChild(XmlRowNode)

         ' Each row advances by its lines plus the spacing. For example, with 2 lines per row the
         ' step is 2.8 body heights, and with 1 line per row it is exactly 1.
         PositionY += Layout.BodyHeight * pLinesPerRow + Layout.BodyHeight * pLineSpace

         'Detect page overflow.  If page had an overflow, indicate that the next line starts a new page.
         If PositionY + (Layout.BodyHeight * pLinesPerRow) > Layout.BreakPosition Then
            CurrentPageIsEmpty = True
            XmlReportData.AppendChild(XmlPageNode)
         End If
      Next
      ' The last page is appended here if it never filled. GetArrayList always ends with the
      ' totals row, so at least one page exists.
      If Not CurrentPageIsEmpty Then
         XmlReportData.AppendChild(XmlPageNode)
      End If

      'Completed generating the xml Dom from the report data so append the child to the root element of the stream document
      Document.DocumentElement.AppendChild(XmlReportData)

      'put pageNumber back to class level variable
      LastPage2 = pPageNumber

   End Sub   'WriteReportXml

   Private Sub SetPayDateParameters()
      'pass the report period to the command as parameters
      With AppState.Session.Co.Cmd.Parameters
         ' The command object is shared across the session, so old parameters are cleared first.
         ' OleDb binds "?" by position, so DateStart must be added before DateEnd to match BETWEEN
         ' ? AND ?.
         .Clear()
         .Add("@DateStart", OleDb.OleDbType.Date).Value = DateStart2
         .Add("@DateEnd", OleDb.OleDbType.Date).Value = DateEnd2
      End With
   End Sub   'SetPayDateParameters

   Private Function GetArrayList(ByVal pNumberOfIds As Integer) As System.Collections.ArrayList
      'invokers: WriteReportXml
      '
      'This routine manually gathers all report data and inserts it into an array list of rows.
      'Interesting data are extracted from tables; each row holds one item per report column.
      '
      'As data is retrieved from the tables, an element of type SmItemType is used to store the data
      'temporarily.

      Dim rd As OleDb.OleDbDataReader
      Dim pIdRc, i, pAddNew As Integer
      Dim pRow As Integer
      Dim pCustomsExist As Boolean
      Dim pHireDate As Date
      Dim pRowColumnArray() As Integer
      Dim pRowList As New System.Collections.ArrayList
      Dim pRowObject, TotalObject As RowDataType
      Dim pSmObject, TotalSmObject As SmItemType
      Dim pSQL As String
      Dim pLocalFormat As String
      Dim pItem As clsRpItem

      ' Joining to aPa gives one row per pay record. DISTINCT collapses these to one row per
      ' contractor, so each contractor appears once, ordered by ListPosition.
      pSQL = "SELECT DISTINCT aRc.Id, aRc.Status, Prefix, FirstName, MiddleName, LastName, Suffix, SSAN, FederalEIN, " & _
      "aRc.FormType, DateOfBirth, HomePhone, EmergencyPhone, SpouseName, ContactName, MobilePhone, Sex, Race, aRc.DateTerminated, aRc.Frequency, ListPosition "
      Select Case pNumberOfIds

         Case 0, 1 '0=New, 1=Edit
            pSQL &= "FROM aRc INNER JOIN aPa ON aRc.Id = aPa.IdRc " & _
                    "WHERE aPa.Status = 1 AND PayDate BETWEEN ? AND ? ORDER BY ListPosition"

         Case 2  'Inactive/Terminated
            pSQL &= "FROM aRc WHERE aRc.Status = 1 OR aRc.Status = 2 ORDER BY ListPosition"

      End Select
      AppState.Session.Co.Cmd.CommandText = pSQL
      ' Only the 0 and 1 queries contain placeholders. The Inactive/Terminated query selects by
      ' aRc.Status alone and takes no dates.
      If pNumberOfIds = 0 OrElse pNumberOfIds = 1 Then
         SetPayDateParameters()
      End If
      rd = AppState.Session.Co.Cmd.ExecuteReader

      'Retrieve the personal information that qualifies and record id in the array
      pRowList.Clear()
      ' The per-contractor custom query runs only if at least one column is of the Undefined
      ' family.
      pCustomsExist = False
      Try
         While rd.Read
            pRowObject = New RowDataType
            With pRowObject
               .IdRec = CType(rd("Id"), Integer)
               .SmItemAL = New ArrayList
               For Each pItem In _rpItems
                  pSmObject = New SmItemType
                  With pSmObject
                     .IsInUse = False
                     .Family = pItem.Family
                     .IdItem = pItem.IdItem
                     .LinNumber = pItem.LinNumber
                     .ColNumber = pItem.ColNumber
                     .Amount = 0
                     ' Heading items are filled from the personal columns here. Undefined items wait
                     ' for the custom-data pass. All other families start with blank text and a zero
                     ' amount, and the pay and tax readers fill them later.
                     If .Family = cEnum.sdCodeType.Heading Then
                        Select Case .IdItem
                           Case cEnum.PayrollDefinitions.aRc.Name
                              .Text = cGen.FormatName(AppState.Company.NameFormat, CType(rd("FirstName"), String), CType(rd("MiddleName"), String), _
                                  CType(rd("LastName"), String), CType(rd("Prefix"), String), CType(rd("Suffix"), String))
                           Case cEnum.PayrollDefinitions.aRc.Prefix
                              .Text = CType(rd("Prefix"), String)
                           Case cEnum.PayrollDefinitions.aRc.FirstName
                              .Text = CType(rd("FirstName"), String)
                           Case cEnum.PayrollDefinitions.aRc.MiddleName
                              .Text = CType(rd("MiddleName"), String)
                           Case cEnum.PayrollDefinitions.aRc.LastName
                              .Text = CType(rd("LastName"), String)
                           Case cEnum.PayrollDefinitions.aRc.Suffix
                              .Text = CType(rd("Suffix"), String)
                           Case cEnum.PayrollDefinitions.aRc.SSAN
                              .Text = CType(rd("SSAN"), String)
                           Case cEnum.PayrollDefinitions.aRc.Masked_SSAN
                              pLocalFormat = CType(rd("SSAN"), String)
                              ' An 11-character SSAN keeps only its last four characters. For
                              ' example, "123-45-6789" becomes "xxx-xx-6789". Any other length is
                              ' shown unmasked.
                              If pLocalFormat.Length = 11 Then
                                 .Text = "xxx-xx-" & pLocalFormat.Substring(7, 4)
                              Else
                                 .Text = pLocalFormat
                              End If
                           Case cEnum.PayrollDefinitions.aRc.FederalEIN
                              .Text = CType(rd("FederalEIN"), String)
                           Case cEnum.PayrollDefinitions.aRc.FormType
                              .Text = cGen.Form1099TypeAsString(CType(rd("FormType"), cEnum.Form1099Type))
                           Case cEnum.PayrollDefinitions.aRc.Status
                              .Text = cGen.StatusAsString(CType(rd("Status"), cEnum.Status))
                           Case cEnum.PayrollDefinitions.aRc.DateOfBirth
                              pHireDate = CType(rd("DateOfBirth"), Date)
                              ' This date value is shown as a blank cell instead of a formatted date.
                              If pHireDate = #1/1/1753# Then
                                 .Text = ""
                              Else
                                 .Text = Format(pHireDate, AppState.Company.DateFormat)
                              End If
                           Case cEnum.PayrollDefinitions.aRc.HomePhone
                              .Text = CType(rd("HomePhone"), String)
                           Case cEnum.PayrollDefinitions.aRc.EmergencyPhone
                              .Text = CType(rd("EmergencyPhone"), String)
                           Case cEnum.PayrollDefinitions.aRc.SpouseName
                              .Text = CType(rd("SpouseName"), String)
                           Case cEnum.PayrollDefinitions.aRc.ContactName
                              .Text = CType(rd("ContactName"), String)
                           Case cEnum.PayrollDefinitions.aRc.MobilePhone
                              .Text = CType(rd("MobilePhone"), String)
                           Case cEnum.PayrollDefinitions.aRc.Race
                              .Text = CType(rd("Race"), String)
                           Case cEnum.PayrollDefinitions.aRc.Sex
                              .Text = cGen.SexAsString(CType(rd("Sex"), String))
                           Case cEnum.PayrollDefinitions.aRc.DateTerminated
                              pHireDate = CType(rd("DateTerminated"), Date)
                              If pHireDate = #1/1/1753# Then
                                 .Text = ""
                              Else
                                 .Text = Format(pHireDate, AppState.Company.DateFormat)
                              End If
                           Case cEnum.PayrollDefinitions.aRc.Frequency
                              .Text = cGen.FrequencyAsString(CType(rd("Frequency"), cEnum.Frequency))
                        End Select
                     ElseIf .Family = cEnum.sdCodeType.Undefined Then
                        pCustomsExist = True
                     Else
                        .Text = ""
                     End If
                  End With
                  'hand SmItemType to RowDataType
                  .SmItemAL.Add(pSmObject)
               Next
            End With   'RowDataType
            'hand RowDataType to the row list
            pRowList.Add(pRowObject)
         End While
      Finally
         rd.Close()
      End Try
      ' The parameters are cleared after each reader closes, so the next command starts with an
      ' empty collection.
      AppState.Session.Co.Cmd.Parameters.Clear()

      'get the total framework
      TotalObject = New RowDataType
      With TotalObject
         'initialize static fields
         .IdRec = 0
         .IsTotal = True
         .SmItemAL = New ArrayList
         For Each pItem In _rpItems
            TotalSmObject = New SmItemType
            With TotalSmObject
               'fill array list
               .IsInUse = False
               .Family = pItem.Family
               .IdItem = pItem.IdItem
               .LinNumber = pItem.LinNumber
               .ColNumber = pItem.ColNumber
               .Amount = 0
               If pItem.LinNumber = 0 And pItem.ColNumber = 0 Then
                  .Text = "Totals"
               Else
                  .Text = ""
               End If
            End With
            'hand SmItemType to RowDataType
            .SmItemAL.Add(TotalSmObject)
         Next
      End With
      'hand RowDataType to the row list
      pRowList.Add(TotalObject)

      'map the record ids to the rows of report data
      ReDim pRowColumnArray(0)

      ' Each data row is mapped from its record id to its index in the list, so the pay, tax and
      ' net-pay readers can find a row directly. The totals row has IdRec 0, so slot 0 points at
      ' the last index. Unused slots keep 0.
      For pRow = 0 To pRowList.Count - 1
         pRowObject = pRowList(pRow)
         pIdRc = pRowObject.IdRec
         ' The array grows only when an id passes its upper bound, with 10 spare slots. For
         ' example, id 42 against an upper bound of 0 resizes to an upper bound of 52. The ids 43
         ' to 52 then need no further resize.
         If pIdRc > pRowColumnArray.GetUpperBound(0) Then
            'pad the size of the array to accommodate the record id
            ReDim Preserve pRowColumnArray(pIdRc + 10)
         End If
         'assign the row index to the record id slot
         pRowColumnArray(pIdRc) = pRow
      Next

      If pCustomsExist Then
         'get saved custom data for each row
         For Each pRowObject In pRowList
            ' One query runs per row, including the totals row with IdRec 0. Only Undefined items
            ' are overwritten.
            AppState.Session.Co.Cmd.CommandText = "SELECT * FROM aRcCustom WHERE IdEm = ?"
            AppState.Session.Co.Cmd.Parameters.Clear()
            AppState.Session.Co.Cmd.Parameters.Add("@IdEm", OleDb.OleDbType.Integer).Value = pRowObject.IdRec
            rd = AppState.Session.Co.Cmd.ExecuteReader
            While rd.Read
               For pRow = 0 To pRowObject.SmItemAL.Count - 1
                  pSmObject = CType(pRowObject.SmItemAL(pRow), SmItemType)
                  If pSmObject.Family = cEnum.sdCodeType.Undefined Then
                     Select Case pSmObject.IdItem
                        Case cEnum.PayrollDefinitions.aRcCustom.Custom0
                           pSmObject.Text = CType(rd("Custom0"), String)
                        Case cEnum.PayrollDefinitions.aRcCustom.Custom1
                           pSmObject.Text = CType(rd("Custom1"), String)
                        Case cEnum.PayrollDefinitions.aRcCustom.Custom2
                           pSmObject.Text = CType(rd("Custom2"), String)
                        Case cEnum.PayrollDefinitions.aRcCustom.Custom3
                           pSmObject.Text = CType(rd("Custom3"), String)
                        Case cEnum.PayrollDefinitions.aRcCustom.Custom4
                           pSmObject.Text = CType(rd("Custom4"), String)
                        Case cEnum.PayrollDefinitions.aRcCustom.Custom5
                           pSmObject.Text = CType(rd("Custom5"), String)
                        Case cEnum.PayrollDefinitions.aRcCustom.Custom6
                           pSmObject.Text = CType(rd("Custom6"), String)
                        Case cEnum.PayrollDefinitions.aRcCustom.Custom7
                           pSmObject.Text = CType(rd("Custom7"), String)
                     End Select
                     pRowObject.SmItemAL(pRow) = pSmObject
                  End If
               Next
            End While
            rd.Close()
            AppState.Session.Co.Cmd.Parameters.Clear()
         Next
      End If
      'create early access to Total's item list
      TotalObject = pRowList(pRowList.Count - 1)

      AppState.Session.Co.Cmd.CommandText = _
            "SELECT aPa.IdRc, aCoCmp.Box, aCoCmp.ReportCode, aPaCmp.IdCoCmp, aPaCmp.Calculation, aPaCmp.Hours, aPaCmp.Amount " & _
            "FROM aPa INNER JOIN (aCoCmp INNER JOIN aPaCmp ON aCoCmp.Id = aPaCmp.IdCoCmp) ON aPa.Id = aPaCmp.IdPa " & _
            "WHERE aPa.Status = 1 AND PayDate BETWEEN ? AND ? "
      SetPayDateParameters()

      'Accumulate component records that qualify and update the row and total arrays
      rd = AppState.Session.Co.Cmd.ExecuteReader
      Do While rd.Read
         pIdRc = CType(rd("IdRc"), Integer)
         ' An IdRc that is not a row in the list is skipped, since the lookup would land out of
         ' bounds or on the wrong row. For Include Data 0 and 1 every IdRc is listed, because this
         ' query uses the same Status and PayDate filter as the personal-data query.
         If pIdRc > pRowColumnArray.GetUpperBound(0) Then Continue Do
         pRowObject = pRowList(pRowColumnArray(pIdRc))
         If pRowObject.IdRec <> pIdRc Then Continue Do
         'accumulate component amounts and hours into the row and the total
         For i = 0 To pRowObject.SmItemAL.Count - 1
            pSmObject = CType(pRowObject.SmItemAL(i), SmItemType)
            ' Index i lines up the data item with the totals item. Both item lists are built from
            ' _rpItems in the same order, so that order must not change between the two loops.
            TotalSmObject = CType(TotalObject.SmItemAL(i), SmItemType)
            If pSmObject.Family = cEnum.sdCodeType.CoCdCmp_CcA And _
                  pSmObject.IdItem = CType(rd("IdCoCmp"), Integer) Then

               pSmObject.IsInUse = True
               pSmObject.Amount += CType(rd("Amount"), Decimal)
               ' The changed item is stored back into its slot every time it is changed. Keep this
               ' write-back paired with each change here and in the later readers.
               pRowObject.SmItemAL(i) = pSmObject 'update class array

               TotalSmObject.Amount += CType(rd("Amount"), Decimal)
               TotalObject.SmItemAL(i) = TotalSmObject  'update total array

            End If
            If pSmObject.Family = cEnum.sdCodeType.CoCdCmp_Hours_Amt And _
                  pSmObject.IdItem = CType(rd("IdCoCmp"), Integer) Then

               pSmObject.IsInUse = True
               pSmObject.Amount += CType(rd("Hours"), Decimal)
               pRowObject.SmItemAL(i) = pSmObject 'update class array

               TotalSmObject.Amount += CType(rd("Hours"), Decimal)
               TotalObject.SmItemAL(i) = TotalSmObject  'update total array

            End If

            'accumulate defined pay values
            If pSmObject.Family = cEnum.sdCodeType.PayType Then

               If pSmObject.IdItem = 15 Then         ' gross
                  pSmObject.IsInUse = True
                  pSmObject.Amount += CType(rd("Amount"), Decimal)
                  pRowObject.SmItemAL(i) = pSmObject

                  TotalSmObject.Amount += CType(rd("Amount"), Decimal)
                  TotalObject.SmItemAL(i) = TotalSmObject
               End If

               If pSmObject.IdItem = 5 Then         ' reg hours
                  If CType(rd("Calculation"), Integer) = cEnum.Calculate.RegularHours_Calc Then
                     pSmObject.IsInUse = True
                     pSmObject.Amount += CType(rd("Hours"), Decimal)
                     pRowObject.SmItemAL(i) = pSmObject

                     TotalSmObject.Amount += CType(rd("Hours"), Decimal)
                     TotalObject.SmItemAL(i) = TotalSmObject
                  End If
               End If

               If pSmObject.IdItem = 6 Then         ' overtime hours
                  If CType(rd("Calculation"), Integer) = cEnum.Calculate.OvertimeHours_Calc Then
                     pSmObject.IsInUse = True
                     pSmObject.Amount += CType(rd("Hours"), Decimal)
                     pRowObject.SmItemAL(i) = pSmObject

                     TotalSmObject.Amount += CType(rd("Hours"), Decimal)
                     TotalObject.SmItemAL(i) = TotalSmObject
                  End If
               End If

               If pSmObject.IdItem = 7 Then         ' vacation hours
                  If CType(rd("Calculation"), Integer) = cEnum.Calculate.VacationHours_Calc Then
                     pSmObject.IsInUse = True
                     pSmObject.Amount += CType(rd("Hours"), Decimal)
                     pRowObject.SmItemAL(i) = pSmObject

                     TotalSmObject.Amount += CType(rd("Hours"), Decimal)
                     TotalObject.SmItemAL(i) = TotalSmObject
                  End If
               End If
            End If

            ' These checks are separate Ifs, not Else branches. One record can feed several
            ' columns, and every column with a matching IdItem gets the same sum.
            If pSmObject.Family = cEnum.sdCodeType.CoCdCmp_Amount And _
                  pSmObject.IdItem = CType(rd("Box"), Integer) Then 'compare pay component's selected box value against the crosswalk Box value.

               pSmObject.IsInUse = True
               pSmObject.Amount += CType(rd("Amount"), Decimal)
               pRowObject.SmItemAL(i) = pSmObject

               TotalSmObject.Amount += CType(rd("Amount"), Decimal)
               TotalObject.SmItemAL(i) = TotalSmObject

            End If

         Next
      Loop
      rd.Close()
      AppState.Session.Co.Cmd.Parameters.Clear()

      AppState.Session.Co.Cmd.CommandText = _
            "SELECT aPa.IdRc, aCoTax.Id, aCoTax.IdHook, aCoTax.TaxDed, aCoTax.Box, aPaTax.Amount " & _
            "FROM aPa INNER JOIN (aCoTax INNER JOIN aPaTax ON aCoTax.Id = aPaTax.IdCoTax) ON aPa.Id = aPaTax.IdPa " & _
            "WHERE aPa.Status = 1 AND PayDate BETWEEN ? AND ? "
      SetPayDateParameters()

      'Accumulate Tax Box numbers and totals
      rd = AppState.Session.Co.Cmd.ExecuteReader
      Do While rd.Read
         pIdRc = CType(rd("IdRc"), Integer)
         If pIdRc > pRowColumnArray.GetUpperBound(0) Then Continue Do
         pRowObject = pRowList(pRowColumnArray(pIdRc))
         If pRowObject.IdRec <> pIdRc Then Continue Do

         'accumulate tax amounts into the row and the total
         For i = 0 To pRowObject.SmItemAL.Count - 1
            pSmObject = CType(pRowObject.SmItemAL(i), SmItemType)
            TotalSmObject = CType(TotalObject.SmItemAL(i), SmItemType)

            If pSmObject.Family = cEnum.sdCodeType.CoTaxCmp_EmployerA And _
                  pSmObject.IdItem = CType(rd("IdHook"), Integer) Then

               pSmObject.IsInUse = True
               pSmObject.Amount += CType(rd("Amount"), Decimal)
               pRowObject.SmItemAL(i) = pSmObject

               TotalSmObject.Amount += CType(rd("Amount"), Decimal)
               TotalObject.SmItemAL(i) = TotalSmObject

            End If
            If pSmObject.Family = cEnum.sdCodeType.CoTaxCmp_EmployeeA And _
                  pSmObject.IdItem = CType(rd("IdHook"), Integer) Then

               pSmObject.IsInUse = True
               pSmObject.Amount += CType(rd("Amount"), Decimal)
               pRowObject.SmItemAL(i) = pSmObject

               TotalSmObject.Amount += CType(rd("Amount"), Decimal)
               TotalObject.SmItemAL(i) = TotalSmObject

            End If
            'accumulate defined tax values
            If pSmObject.Family = cEnum.sdCodeType.PayType Then

               If pSmObject.IdItem = 8 Then         ' taxable deposits
                  If CType(rd("TaxDed"), Integer) = cEnum.TaxDed.Taxable_Deposit_TD Then
                     pSmObject.IsInUse = True
                     pSmObject.Amount += CType(rd("Amount"), Decimal)
                     pRowObject.SmItemAL(i) = pSmObject

                     TotalSmObject.Amount += CType(rd("Amount"), Decimal)
                     TotalObject.SmItemAL(i) = TotalSmObject
                  End If
               End If

               If pSmObject.IdItem = 9 Then         ' taxable deductions
                  If CType(rd("TaxDed"), Integer) = cEnum.TaxDed.Taxable_Deduction_TX Then
                     pSmObject.IsInUse = True
                     pSmObject.Amount += CType(rd("Amount"), Decimal)
                     pRowObject.SmItemAL(i) = pSmObject

                     TotalSmObject.Amount += CType(rd("Amount"), Decimal)
                     TotalObject.SmItemAL(i) = TotalSmObject
                  End If
               End If

               If pSmObject.IdItem = 10 Then         ' employer taxes withheld
                  pSmObject.IsInUse = True
                  pSmObject.Amount += CType(rd("Amount"), Decimal)
                  pRowObject.SmItemAL(i) = pSmObject

                  TotalSmObject.Amount += CType(rd("Amount"), Decimal)
                  TotalObject.SmItemAL(i) = TotalSmObject
               End If

            End If

            ' Tax records are also matched to CoCdCmp_Amount columns by Box. A box column
            ' therefore sums pay-component and tax amounts together.
            If pSmObject.Family = cEnum.sdCodeType.CoCdCmp_Amount And _
                  pSmObject.IdItem = CType(rd("Box"), Integer) Then 'compare tax component's selected box value against the crosswalk box value.

               pSmObject.IsInUse = True
               pSmObject.Amount += CType(rd("Amount"), Decimal) 'requires summing into array slot
               pRowObject.SmItemAL(i) = pSmObject

               TotalSmObject.Amount += CType(rd("Amount"), Decimal) 'requires summing into array slot
               TotalObject.SmItemAL(i) = TotalSmObject

            End If
         Next
      Loop
      rd.Close()
      AppState.Session.Co.Cmd.Parameters.Clear()

      AppState.Session.Co.Cmd.CommandText = _
            "SELECT aPa.IdRc, aPa.NetPay, aPa.CheckNumber FROM aPa WHERE aPa.Status = 1" & _
               " AND PayDate BETWEEN ? AND ? "
      SetPayDateParameters()
      rd = AppState.Session.Co.Cmd.ExecuteReader
      Do While rd.Read
         pIdRc = CType(rd("IdRc"), Integer)
         If pIdRc > pRowColumnArray.GetUpperBound(0) Then Continue Do
         pRowObject = pRowList(pRowColumnArray(pIdRc))
         If pRowObject.IdRec <> pIdRc Then Continue Do
         'accumulate defined array values
         For i = 0 To pRowObject.SmItemAL.Count - 1
            pSmObject = CType(pRowObject.SmItemAL(i), SmItemType)
            TotalSmObject = CType(TotalObject.SmItemAL(i), SmItemType)

            ' Net pay is added once per pay record in the period, not once per component.
            If pSmObject.Family = cEnum.sdCodeType.PayType AndAlso pSmObject.IdItem = 4 Then
               pSmObject.IsInUse = True
               pSmObject.Amount += CType(rd("NetPay"), Decimal)
               pRowObject.SmItemAL(i) = pSmObject

               TotalSmObject.Amount += CType(rd("NetPay"), Decimal)
               TotalObject.SmItemAL(i) = TotalSmObject
            End If

            ' The first check in the period sets the number. A later check replaces it with
            ' "Multi", so a contractor with two checks shows "Multi". A check number of -1 shows
            ' "None".
            If pSmObject.Family = cEnum.sdCodeType.PayCheckNumber AndAlso pSmObject.IdItem = 100 Then
               pSmObject.IsInUse = True
               If pSmObject.Text = "" Then
                  If CType(rd("CheckNumber"), Integer) = -1 Then
                     pSmObject.Text = "None"
                  Else
                     pSmObject.Text = CType(rd("CheckNumber"), String)
                  End If
               Else
                  pSmObject.Text = "Multi"
               End If
               pRowObject.SmItemAL(i) = pSmObject

               ' Check numbers are not summed, so the totals cell stays blank.
               TotalSmObject.Text = ""
               TotalObject.SmItemAL(i) = TotalSmObject
            End If
         Next
      Loop
      rd.Close()
      AppState.Session.Co.Cmd.Parameters.Clear()

      ' Rows are dropped only after all accumulation is done. Removing them earlier would make the
      ' indexes in pRowColumnArray point at the wrong rows.
      If pNumberOfIds = 1 Then ' If the Include Data parameter = Include Edits Then remove non-edited payrolls
         ' The loop stops at Count - 2 so the totals row is never tested or removed. A row is kept
         ' only if some non-heading item has a non-zero Amount. Text-only items, such as custom
         ' fields and check numbers, keep their Amount of 0 and so do not keep a row.
         For i = 0 To pRowList.Count - 2
            pRowObject = pRowList(i)
            For Each pSmObject In pRowObject.SmItemAL
               If pSmObject.Family <> cEnum.sdCodeType.Heading Then
                  If pSmObject.Amount <> 0 Then
                     pRowObject.HasData = True
                     pRowList(i) = pRowObject
                     Exit For
                  End If
               End If
            Next
         Next
         ' The loop walks backwards so that RemoveAt does not shift the rows still to be visited.
         For pAddNew = pRowList.Count - 2 To 0 Step -1
            pRowObject = pRowList(pAddNew)
            If Not pRowObject.HasData Then
               pRowList.RemoveAt(pAddNew)
            End If
         Next
      End If

      Return pRowList
   End Function 'GetArrayList

End Class   'ReportForm2
End Namespace
