' Builds the daily timesheet detail report from timesheet entries whose punch-in falls within the
' chosen days. LoadData reads the rows into mDataList, adds up totals for each kind of quantity,
' and appends one Total row. It then calls CreateReportData, which turns that list into a
' ReportData element of paged Item elements on the shared Document. Run decides whether a date
' prompt comes first. ExportFile reads the Item elements and the saved column flags back out of
' Document rather than mDataList, so it only works after CreateReportData has built the XML.
Imports RenbeTix
Imports RenbeTix.Support
Imports RenbeTix.Support.cEnum
Imports RenbeTix.TGeneral

Namespace Reports
''' <summary>
''' A report item whose data lives in two places: mDataList during loading, and the base class
''' Document afterwards.
''' </summary>
Friend Class TimesheetDailyReport
  Inherits ReportItemBase

  ''' <summary>
  ''' Replaced on every LoadData call, and its last entry is always the Total row added after the
  ''' reader loop.
  ''' </summary>
  Private mDataList As List(Of RpDataType)

  Private Shared mReportName As String = "Timesheet Daily Detail Report"
  Public Shared Function GetReportTitle() As String
    Return mReportName
  End Function

  ''' <summary>
  ''' One permission gates both HasPermission and CanChangeLayout in the constructor, so it also
  ''' decides which branch Run takes.
  ''' </summary>
  Private Shared mPermission As UserPermission = UserPermission.Scheduling
  Public Shared Function HasPermission() As Boolean
    Return AppState.Session.Permissions.Checked(mPermission)
  End Function

  ''' <summary>
  ''' Doubles as the help topic key in the constructor.
  ''' </summary>
  Private Shared mReportKey As String = "RpTM_Daily"
  Public Shared Function GetReportKey() As String
    Return mReportKey
  End Function

  Friend Sub New()
    MyBase.New()
    Identifier2 = RpIdentifier.ReportDailys
    ReportTitle = mReportName
    ' Run checks this flag, so a user without the permission never sees the date prompt.
    CanChangeLayout = AppState.Session.Permissions.Checked(mPermission)
    AllowableDates2 = RpAllowableDates.AllDates
    ' Before any prompt, the report period starts as yesterday.
    DefaultDates2 = RpDefaultDates.Yesterday
    HelpTopic = mReportKey
    HasData2 = True
    ApplyPrinterSettings(False, False, "**", 0)
  End Sub

  ''' <summary>
  ''' With the permission, the user picks dates and LoadData rebuilds everything. Without it,
  ''' ResetReport runs instead and the window is shown without a new LoadData call.
  ''' </summary>
  Public Sub Run()
    If CanChangeLayout = False Then
      ResetReport()
      ShowDisplayWindow(True)
    Else
      ' Only OK loads and shows the report. Any other dialog result goes to the cancel branch.
      Select Case PromptDates("")
        Case Windows.Forms.DialogResult.OK
          LoadData()
          ShowDisplayWindow(True)
        ' Cancel pops the form stack and no display window opens.
        Case Else
          '--- Select canceled
          AppState.Session.FormStack.Pop()
      End Select
    End If
  End Sub

  ''' <summary>
  ''' Reads the timesheet rows for the period and fills mDataList, one entry per row plus a Total
  ''' row. It then calls CreateReportData, so the XML document always reflects the most recent load.
  ''' </summary>
  Public Sub LoadData()
    mDataList = New List(Of RpDataType)
    Dim xReader As OleDb.OleDbDataReader
    Dim xTotalHours As Decimal = 0
    Dim xTotalPieces As Decimal = 0
    Dim xTotalSales As Decimal = 0
    Dim xTotalRate As Decimal = 0
    Dim xTotalAmount As Decimal = 0
    ' Widening both ends to whole days lets BETWEEN include every punch on the end day. For
    ' example, start 3rd 14:20 and end 4th 09:00 become 3rd 00:00:00 through 4th 23:59:59.
    Dim xStartDate As New DateTime(DateStart2.Year, DateStart2.Month, DateStart2.Day, 0, 0, 0)
    Dim xEndDate As New DateTime(DateEnd2.Year, DateEnd2.Month, DateEnd2.Day, 23, 59, 59)
    With AppState.Session.Co.Cmd
      ' The nested RIGHT JOINs keep every aTm row even when a matching employee, lookup or income
      ' row is absent, so those columns can come back NULL. Ordering by employee list position
      ' first keeps each person's entries together.
      .CommandText = _
       "SELECT aTm.EntryMode, aTm.Status, " & _
       "aTm.PunchIn, aTm.PunchOut, aTm.Hours, aTm.Rate, " & _
       "aEm.Prefix, aEm.FirstName, aEm.MiddleName, aEm.LastName, aEm.Suffix, " & _
       "aCoInc.Abbreviation, aDp.Abbreviation, aJ1.Abbreviation, aJ2.Abbreviation, aJ3.Abbreviation " & _
       "FROM aCoInc RIGHT JOIN (aDp RIGHT JOIN (aJ3 RIGHT JOIN " & _
       "(aJ2 RIGHT JOIN (aJ1 RIGHT JOIN " & _
       "(aEm RIGHT JOIN aTm ON aEm.Id = aTm.IdEm) ON aJ1.Id = aTm.IdJ1) ON aJ2.Id = aTm.IdJ2) ON aJ3.Id = aTm.IdJ3) ON aDp.Id = aTm.IdDp) ON aCoInc.Id = aTm.IdCoInc " & _
       "WHERE PunchIn BETWEEN ? AND ? " & _
       "ORDER BY aEm.ListPosition, aTm.EntryMode, aTm.PunchIn, aCoInc.ListPosition"
      ' OleDb binds ? placeholders by position, so the Start parameter must be added before End.
      ' The parameter names themselves are not matched against the SQL.
      .Parameters.Clear()
      .Parameters.Add("@Start", OleDb.OleDbType.Date).Value = xStartDate
      .Parameters.Add("@End", OleDb.OleDbType.Date).Value = xEndDate
      ' The command object is shared through the session, which is why its parameters are cleared
      ' both before and after use.
      xReader = AppState.Session.Co.Cmd.ExecuteReader
    End With
    Do While xReader.Read
      Dim xData As New RpDataType
      xData.EntryMode = xReader("EntryMode")
      xData.Status = xReader("Status")
      xData.Name = cGen.FormatName( _
       AppState.Session.Co.NameFormat, _
       xReader("FirstName"), xReader("MiddleName"), xReader("LastName"), _
       xReader("Prefix"), xReader("Suffix"))
      ' Five joined tables all have an Abbreviation column, so each one is read by its
      ' table-qualified name. A NULL from a missing joined row becomes an empty string.
      If IsDBNull(xReader("aDp.Abbreviation")) Then
        xData.Department = ""
      Else
        xData.Department = xReader("aDp.Abbreviation")
      End If
      If IsDBNull(xReader("aJ1.Abbreviation")) Then
        xData.JobCode = ""
      Else
        xData.JobCode = xReader("aJ1.Abbreviation")
      End If
      If IsDBNull(xReader("aJ2.Abbreviation")) Then
        xData.JobClass = ""
      Else
        xData.JobClass = xReader("aJ2.Abbreviation")
      End If
      If IsDBNull(xReader("aJ3.Abbreviation")) Then
        xData.JobCategory = ""
      Else
        xData.JobCategory = xReader("aJ3.Abbreviation")
      End If
      If IsDBNull(xReader("aCoInc.Abbreviation")) Then
        xData.Income = ""
      Else
        xData.Income = xReader("aCoInc.Abbreviation")
      End If
      xData.PunchIn = xReader("PunchIn")
      xData.PunchOut = xReader("PunchOut")
      ' The single Hours column holds a different quantity depending on the entry mode. For
      ' example, a DSales_Mode row with Hours = 250 sets Sales = 250, leaves Hours at 0 and adds
      ' 250 to the sales total. Modes not listed here count as hours.
      Select Case xData.EntryMode
        Case ppTmMode.DPiece_Mode, ppTmMode.GPiece_Mode, _
         ppTmMode.JPiece_Mode, ppTmMode.KPiece_Mode
          xData.Pieces = xReader("Hours")
          xTotalPieces += xData.Pieces
        Case ppTmMode.DSales_Mode, ppTmMode.GSales_Mode, _
         ppTmMode.JSales_Mode, ppTmMode.KSales_Mode
          xData.Sales = xReader("Hours")
          xTotalSales += xData.Sales
        Case ppTmMode.DOther_Mode, ppTmMode.GOther_Mode, _
         ppTmMode.JOther_Mode, ppTmMode.KOther_Mode
          xData.Amount = xReader("Hours")
          xTotalAmount += xData.Amount
        Case Else
          xData.Hours = xReader("Hours")
          xTotalHours += xData.Hours
      End Select
      ' A NULL rate is stored as 0, so later formatting never meets DBNull.
      If IsDBNull(xReader("Rate")) Then
        xData.Rate = 0
      Else
        xData.Rate = xReader("Rate")
      End If
      mDataList.Add(xData)
    Loop
    xReader.Close()
    ' Clearing the parameters stops the next user of the shared command from inheriting Start and
    ' End.
    AppState.Session.Co.Cmd.Parameters.Clear()
    '--- Total line
    Dim xTotal As New RpDataType
    ' The Total mode and status are how CreateReportData recognises this row and gives it
    ' Type="Total".
    xTotal.EntryMode = ppTmMode.Total
    xTotal.Status = Status.Total
    xTotal.Name = "Total"
    xTotal.Department = ""
    xTotal.JobCode = ""
    xTotal.JobClass = ""
    xTotal.JobCategory = ""
    xTotal.Income = ""
    xTotal.Hours = xTotalHours
    xTotal.Pieces = xTotalPieces
    xTotal.Sales = xTotalSales
    ' Rates are not summed, so the total row carries 0.
    xTotal.Rate = 0
    xTotal.Amount = xTotalAmount
    mDataList.Add(xTotal)
    '--- Create the XML document
    CreateReportData()
  End Sub

  ''' <summary>
  ''' Reads the column-include settings, then writes them into a Heading element so that ExportFile
  ''' later uses the same columns. After that it emits one Item per mDataList entry, grouped into
  ''' Page elements by layout height.
  ''' </summary>
  Private Sub CreateReportData()
    '--- Create an XML file for the report data
    Dim xYPos As Single
    ' Each setting is stored as text and converted with CBool. By default only Status and Hours
    ' are on; every other column is off.
    Dim xIncMode As Boolean = CBool(ReadDefaultSetting("Include Mode", "0"))
    Dim xIncStatus As Boolean = CBool(ReadDefaultSetting("Include Status", "1"))
    Dim xIncDp As Boolean = CBool(ReadDefaultSetting("Include Dp", "0"))
    Dim xIncJ1 As Boolean = CBool(ReadDefaultSetting("Include J1", "0"))
    Dim xIncJ2 As Boolean = CBool(ReadDefaultSetting("Include J2", "0"))
    Dim xIncJ3 As Boolean = CBool(ReadDefaultSetting("Include J3", "0"))
    Dim xIncIncome As Boolean = CBool(ReadDefaultSetting("Include Income", "0"))
    Dim xIncPunchIn As Boolean = CBool(ReadDefaultSetting("Include PunchIn", "0"))
    Dim xIncPunchOut As Boolean = CBool(ReadDefaultSetting("Include PunchOut", "0"))
    Dim xIncHours As Boolean = CBool(ReadDefaultSetting("Include Hours", "1"))
    Dim xIncPieces As Boolean = CBool(ReadDefaultSetting("Include Pieces", "0"))
    Dim xIncSales As Boolean = CBool(ReadDefaultSetting("Include Sales", "0"))
    Dim xIncRate As Boolean = CBool(ReadDefaultSetting("Include Rate", "0"))
    Dim xIncAmount As Boolean = CBool(ReadDefaultSetting("Include Amount", "0"))
    ' Clock option settings default to 1. Type-1 formats the punch times for most punch modes, and
    ' Type-3 is used only for I_Mode.
    Dim xTypeClockOption As ppTmClockOption = _
     CType(AppState.Company.GetSetting("Timesheet", "Type-1 Clock Option", 1), ppTmClockOption)
    Dim xDeferClockOption As ppTmClockOption = _
     CType(AppState.Company.GetSetting("Timesheet", "Type-3 Clock Option", 1), ppTmClockOption)

    ' These four calls run before the ReportData element is built, and ReportData is attached to
    ' the document element last.
    BuildReportXml()
    WriteLayoutXml()
    AddCompanyElement(False, False)
    AddReportPeriod()

    '--- Heading
    Dim xReportData As Xml.XmlElement
    Dim xHeading, xElement As Xml.XmlElement
    xReportData = Document.CreateElement("ReportData")
    xHeading = Document.CreateElement("Heading")
    '--- Include
    xElement = Document.CreateElement("IncludeMode")
    xElement.InnerText = CStr(xIncMode)
    xHeading.AppendChild(xElement)
    xElement = Document.CreateElement("IncludeStatus")
    xElement.InnerText = CStr(xIncStatus)
    xHeading.AppendChild(xElement)
    xElement = Document.CreateElement("IncludeDp")
    xElement.InnerText = CStr(xIncDp)
    xHeading.AppendChild(xElement)
    xElement = Document.CreateElement("IncludeJ1")
    xElement.InnerText = CStr(xIncJ1)
    xHeading.AppendChild(xElement)
    xElement = Document.CreateElement("IncludeJ2")
    xElement.InnerText = CStr(xIncJ2)
    xHeading.AppendChild(xElement)
    xElement = Document.CreateElement("IncludeJ3")
    xElement.InnerText = CStr(xIncJ3)
    xHeading.AppendChild(xElement)
    xElement = Document.CreateElement("IncludeIncome")
    xElement.InnerText = CStr(xIncIncome)
    xHeading.AppendChild(xElement)
    xElement = Document.CreateElement("IncludePunchIn")
    xElement.InnerText = CStr(xIncPunchIn)
    xHeading.AppendChild(xElement)
    xElement = Document.CreateElement("IncludePunchOut")
    xElement.InnerText = CStr(xIncPunchOut)
    xHeading.AppendChild(xElement)
    xElement = Document.CreateElement("IncludeHours")
    xElement.InnerText = CStr(xIncHours)
    xHeading.AppendChild(xElement)
    xElement = Document.CreateElement("IncludePieces")
    xElement.InnerText = CStr(xIncPieces)
    xHeading.AppendChild(xElement)
    xElement = Document.CreateElement("IncludeSales")
    xElement.InnerText = CStr(xIncSales)
    xHeading.AppendChild(xElement)
    xElement = Document.CreateElement("IncludeRate")
    xElement.InnerText = CStr(xIncRate)
    xHeading.AppendChild(xElement)
    xElement = Document.CreateElement("IncludeAmount")
    xElement.InnerText = CStr(xIncAmount)
    xHeading.AppendChild(xElement)
    xReportData.AppendChild(xHeading)

    '--- Create the data nodes
    Dim xPage As Xml.XmlElement = Nothing
    Dim xPgNum As Integer = 0
    ' Starting with xNewPage set forces the first Item to open page 1. The list always holds at
    ' least the Total row, so at least one page is created.
    Dim xNewPage As Boolean = True
    Dim xText As String
    For Each xData As RpDataType In mDataList
      If xNewPage Then
        xPgNum += 1
        xPage = Document.CreateElement("Page")
        xPage.SetAttribute("Number", CStr(xPgNum))
        xNewPage = False
        ' Each new page restarts the vertical position at the layout's start position.
        xYPos = Layout.StartPosition
      End If
      '--- Item
      xElement = Document.CreateElement("Item")
      xElement.InnerText = xData.Name
      ' The Type attribute is what ExportFile uses to decide whether a total line is written.
      If xData.EntryMode = ppTmMode.Total Then
        xElement.SetAttribute("Type", "Total")
      Else
        xElement.SetAttribute("Type", "Data")
      End If
      '--- Mode
      If xIncMode Then xElement.SetAttribute("Mode", TmModeAsShortString(xData.EntryMode))
      If xIncStatus Then xElement.SetAttribute("Status", cGen.StatusAsString(xData.Status))
      ' Whenever a column is included, its attribute is written on every Item, using an empty
      ' string for modes that do not apply. ExportFile reads these attributes without checking
      ' that they exist. Here only the listed H, I, J and K modes show the department.
      If xIncDp Then
        Select Case xData.EntryMode
          Case ppTmMode.H_Mode, ppTmMode.I_Mode, _
           ppTmMode.JHourly_Mode, ppTmMode.JPiece_Mode, ppTmMode.JSales_Mode, ppTmMode.JOther_Mode, _
           ppTmMode.KHourly_Mode, ppTmMode.KPiece_Mode, ppTmMode.KSales_Mode, ppTmMode.KOther_Mode
            xText = xData.Department
          Case Else
            xText = ""
        End Select
        xElement.SetAttribute("Dp", xText)
      End If
      ' SetAttribute replaces an existing value, so the mode-filtered text set in the next block
      ' is what remains in J1.
      If xIncJ1 Then xElement.SetAttribute("J1", xData.JobCode)
      If xIncJ1 Then
        Select Case xData.EntryMode
          Case ppTmMode.H_Mode, ppTmMode.I_Mode, _
           ppTmMode.JHourly_Mode, ppTmMode.JPiece_Mode, ppTmMode.JSales_Mode, ppTmMode.JOther_Mode, _
           ppTmMode.KHourly_Mode, ppTmMode.KPiece_Mode, ppTmMode.KSales_Mode, ppTmMode.KOther_Mode
            xText = xData.JobCode
          Case Else
            xText = ""
        End Select
        xElement.SetAttribute("J1", xText)
      End If
      If xIncJ2 Then
        Select Case xData.EntryMode
          Case ppTmMode.H_Mode, ppTmMode.I_Mode, _
           ppTmMode.JHourly_Mode, ppTmMode.JPiece_Mode, ppTmMode.JSales_Mode, ppTmMode.JOther_Mode, _
           ppTmMode.KHourly_Mode, ppTmMode.KPiece_Mode, ppTmMode.KSales_Mode, ppTmMode.KOther_Mode
            xText = xData.JobClass
          Case Else
            xText = ""
        End Select
        xElement.SetAttribute("J2", xText)
      End If
      If xIncJ3 Then
        Select Case xData.EntryMode
          Case ppTmMode.H_Mode, ppTmMode.I_Mode, _
           ppTmMode.JHourly_Mode, ppTmMode.JPiece_Mode, ppTmMode.JSales_Mode, ppTmMode.JOther_Mode, _
           ppTmMode.KHourly_Mode, ppTmMode.KPiece_Mode, ppTmMode.KSales_Mode, ppTmMode.KOther_Mode
            xText = xData.JobCategory
          Case Else
            xText = ""
        End Select
        xElement.SetAttribute("J3", xText)
      End If
      ' Income text appears for the D, G, H, I, J and K modes listed. The Total row and all other
      ' modes get an empty string.
      If xIncIncome Then
        Select Case xData.EntryMode
          Case ppTmMode.DHourly_Mode, ppTmMode.DPiece_Mode, ppTmMode.DSales_Mode, ppTmMode.DOther_Mode, _
           ppTmMode.GHourly_Mode, ppTmMode.GPiece_Mode, ppTmMode.GSales_Mode, ppTmMode.GOther_Mode, _
           ppTmMode.H_Mode, ppTmMode.I_Mode, _
           ppTmMode.JHourly_Mode, ppTmMode.JPiece_Mode, ppTmMode.JSales_Mode, ppTmMode.JOther_Mode, _
           ppTmMode.KHourly_Mode, ppTmMode.KPiece_Mode, ppTmMode.KSales_Mode, ppTmMode.KOther_Mode
            xText = xData.Income
          Case Else
            xText = ""
        End Select
        xElement.SetAttribute("Income", xText)
      End If
      ' Only the listed modes show punch times. Each time is formatted through FormatFromDate with
      ' the clock option chosen for its mode.
      If xIncPunchIn Then
        Select Case xData.EntryMode
          Case ppTmMode.B_Mode, ppTmMode.C_Mode, ppTmMode.F_Mode, _
           ppTmMode.KHourly_Mode, ppTmMode.L_Mode
            xText = FormatFromDate(xData.PunchIn, xTypeClockOption)
          Case ppTmMode.I_Mode
            xText = FormatFromDate(xData.PunchIn, xDeferClockOption)
          Case Else
            xText = ""
        End Select
        xElement.SetAttribute("PunchIn", xText)
      End If
      If xIncPunchOut Then
        Select Case xData.EntryMode
          Case ppTmMode.B_Mode, ppTmMode.C_Mode, ppTmMode.F_Mode, _
           ppTmMode.KHourly_Mode, ppTmMode.L_Mode
            xText = FormatFromDate(xData.PunchOut, xTypeClockOption)
          Case ppTmMode.I_Mode
            xText = FormatFromDate(xData.PunchOut, xDeferClockOption)
          Case Else
            xText = ""
        End Select
        xElement.SetAttribute("PunchOut", xText)
      End If
      ' The Hours column is blank for piece, sales and other modes. The Total row falls to Else
      ' and shows the summed hours. The format gives at least two and at most six decimals: 7.5
      ' becomes 7.50 and 7.125 becomes 7.125.
      If xIncHours Then
        Select Case xData.EntryMode
          Case ppTmMode.DPiece_Mode, ppTmMode.DSales_Mode, ppTmMode.DOther_Mode, _
           ppTmMode.GPiece_Mode, ppTmMode.GSales_Mode, ppTmMode.GOther_Mode, _
           ppTmMode.JPiece_Mode, ppTmMode.JSales_Mode, ppTmMode.JOther_Mode, _
           ppTmMode.KPiece_Mode, ppTmMode.KSales_Mode, ppTmMode.KOther_Mode
            xText = ""
          Case Else
            xText = Format(xData.Hours, "0.00####")
        End Select
        xElement.SetAttribute("Hours", xText)
      End If
      ' The Total row is listed so that it shows the summed pieces. The Sales and Amount columns
      ' below follow the same pattern.
      If xIncPieces Then
        Select Case xData.EntryMode
          Case ppTmMode.DPiece_Mode, ppTmMode.GPiece_Mode, ppTmMode.JPiece_Mode, ppTmMode.KPiece_Mode, _
           ppTmMode.Total
            xText = Format(xData.Pieces, "0.00####")
          Case Else
            xText = ""
        End Select
        xElement.SetAttribute("Pieces", xText)
      End If
      If xIncSales Then
        Select Case xData.EntryMode
          Case ppTmMode.DSales_Mode, ppTmMode.GSales_Mode, ppTmMode.JSales_Mode, ppTmMode.KSales_Mode, _
           ppTmMode.Total
            xText = Format(xData.Sales, "0.00####")
          Case Else
            xText = ""
        End Select
        xElement.SetAttribute("Sales", xText)
      End If
      ' Rate is shown only for the six listed J and K modes. The Total row gets an empty string.
      If xIncRate Then
        Select Case xData.EntryMode
          Case ppTmMode.JHourly_Mode, ppTmMode.JPiece_Mode, ppTmMode.JSales_Mode, ppTmMode.KHourly_Mode, ppTmMode.KPiece_Mode, ppTmMode.KSales_Mode
            xText = Format(xData.Rate, "0.00####")
          Case Else
            xText = ""
        End Select
        xElement.SetAttribute("Rate", xText)
      End If
      If xIncAmount Then
        Select Case xData.EntryMode
          Case ppTmMode.DOther_Mode, ppTmMode.GOther_Mode, ppTmMode.JOther_Mode, ppTmMode.KOther_Mode, _
           ppTmMode.Total
            ' Amount always has exactly two decimals, so 12.5 becomes 12.50.
            xText = Format(xData.Amount, "0.00")
          Case Else
            xText = ""
        End Select
        xElement.SetAttribute("Amount", xText)
      End If
      xPage.AppendChild(xElement)
      ' Each Item advances the position by one body height. When the position passes UsableHeight
      ' - 50, the page is closed. For example, with StartPosition 100, BodyHeight 20 and
      ' UsableHeight 1000, item 42 reaches 940 and item 43 reaches 960, so each page holds 43
      ' items.
      xYPos += Layout.BodyHeight
      If xYPos > Layout.UsableHeight - 50 Then
        xReportData.AppendChild(xPage)
        xNewPage = True
      End If
    Next
    ' A page that was closed exactly on the last item has already been appended. Only a partly
    ' filled page still needs to be added here.
    If Not xNewPage Then
      xReportData.AppendChild(xPage)
    End If
    Document.DocumentElement.AppendChild(xReportData)
    ' The page count from this loop becomes the report's last page number.
    LastPage2 = xPgNum
  End Sub

  ''' <summary>
  ''' One report line. For a data row, only one of Hours, Pieces, Sales or Amount is filled,
  ''' according to EntryMode; the Total row carries all four sums.
  ''' </summary>
  Private Structure RpDataType
    Public EntryMode As ppTmMode
    Public Status As Status
    Public Name As String
    Public Department As String
    Public JobCode As String
    Public JobClass As String
    Public JobCategory As String
    Public Income As String
    Public PunchIn As Date
    Public PunchOut As Date
    Public Hours As Decimal
    Public Pieces As Decimal
    Public Sales As Decimal
    Public Rate As Decimal
    Public Amount As Decimal
  End Structure

  ''' <summary>
  ''' Writes the report as delimited text using the quote, delimiter, heading and totals options
  ''' from cRpFile. The column flags are read from the Heading saved in Document, not from the
  ''' current settings, so the exported columns match what was built.
  ''' </summary>
  Friend Sub ExportFile() Handles bf_File.ClickCreateFile
    '--- Create the file
    Dim xRpFile As New cRpFile(Identifier2)
    Dim xStreamWriter As System.IO.StreamWriter = Nothing
    Dim xQuote, xDelimiter, xRow As String
    ' With quoting on, every field is wrapped in double quotes (character 34). Without it, fields
    ' are written bare.
    If xRpFile.OptionQuotes Then
      xQuote = Chr(34)
    Else
      xQuote = ""
    End If
    Select Case xRpFile.Delimiter
      Case RpDelimiter.Tab : xDelimiter = Chr(9)
      Case RpDelimiter.Comma : xDelimiter = ","
      Case RpDelimiter.Semicolon : xDelimiter = ";"
      Case RpDelimiter.Space : xDelimiter = Chr(32)
      ' If the delimiter option is not recognised, no separator is written and the fields run
      ' together.
      Case Else : xDelimiter = ""
    End Select
    Try
      ' The StreamWriter path constructor replaces any existing file at FileSpec.
      xStreamWriter = New System.IO.StreamWriter(xRpFile.FileSpec)
      '--- Include
      Dim xIncMode As Boolean = CBool(Document.SelectSingleNode("//ReportData/Heading/IncludeMode").InnerText)
      Dim xIncStatus As Boolean = CBool(Document.SelectSingleNode("//ReportData/Heading/IncludeStatus").InnerText)
      Dim xIncDp As Boolean = CBool(Document.SelectSingleNode("//ReportData/Heading/IncludeDp").InnerText)
      Dim xIncJ1 As Boolean = CBool(Document.SelectSingleNode("//ReportData/Heading/IncludeJ1").InnerText)
      Dim xIncJ2 As Boolean = CBool(Document.SelectSingleNode("//ReportData/Heading/IncludeJ2").InnerText)
      Dim xIncJ3 As Boolean = CBool(Document.SelectSingleNode("//ReportData/Heading/IncludeJ3").InnerText)
      Dim xIncIncome As Boolean = CBool(Document.SelectSingleNode("//ReportData/Heading/IncludeIncome").InnerText)
      Dim xIncPunchIn As Boolean = CBool(Document.SelectSingleNode("//ReportData/Heading/IncludePunchIn").InnerText)
      Dim xIncPunchOut As Boolean = CBool(Document.SelectSingleNode("//ReportData/Heading/IncludePunchOut").InnerText)
      Dim xIncHours As Boolean = CBool(Document.SelectSingleNode("//ReportData/Heading/IncludeHours").InnerText)
      Dim xIncPieces As Boolean = CBool(Document.SelectSingleNode("//ReportData/Heading/IncludePieces").InnerText)
      Dim xIncSales As Boolean = CBool(Document.SelectSingleNode("//ReportData/Heading/IncludeSales").InnerText)
      Dim xIncRate As Boolean = CBool(Document.SelectSingleNode("//ReportData/Heading/IncludeRate").InnerText)
      Dim xIncAmount As Boolean = CBool(Document.SelectSingleNode("//ReportData/Heading/IncludeAmount").InnerText)
      '--- Heading
      If xRpFile.OptionHeading Then
        ' xRow stays empty until Mode or Status has been written, then holds the delimiter. This
        ' means Name never starts with a separator. Every later column follows Name, so those
        ' write xDelimiter directly. With only Status on, a row begins "Active","Name" when
        ' quoting is on.
        xRow = ""
        If xIncMode Then
          xStreamWriter.Write(xRow)
          xStreamWriter.Write(xQuote)
          xStreamWriter.Write("Mode")
          xStreamWriter.Write(xQuote)
          xRow = xDelimiter
        End If
        If xIncStatus Then
          xStreamWriter.Write(xRow)
          xStreamWriter.Write(xQuote)
          xStreamWriter.Write("Status")
          xStreamWriter.Write(xQuote)
          xRow = xDelimiter
        End If
        xStreamWriter.Write(xRow)
        xStreamWriter.Write(xQuote)
        xStreamWriter.Write("Name")
        xStreamWriter.Write(xQuote)
        If xIncDp Then
          xStreamWriter.Write(xDelimiter)
          xStreamWriter.Write(xQuote)
          xStreamWriter.Write("Department")
          xStreamWriter.Write(xQuote)
        End If
        If xIncJ1 Then
          xStreamWriter.Write(xDelimiter)
          xStreamWriter.Write(xQuote)
          xStreamWriter.Write("Job Code")
          xStreamWriter.Write(xQuote)
        End If
        If xIncJ2 Then
          xStreamWriter.Write(xDelimiter)
          xStreamWriter.Write(xQuote)
          xStreamWriter.Write("Job Class")
          xStreamWriter.Write(xQuote)
        End If
        If xIncJ3 Then
          xStreamWriter.Write(xDelimiter)
          xStreamWriter.Write(xQuote)
          xStreamWriter.Write("Job Category")
          xStreamWriter.Write(xQuote)
        End If
        If xIncIncome Then
          xStreamWriter.Write(xDelimiter)
          xStreamWriter.Write(xQuote)
          xStreamWriter.Write("Income")
          xStreamWriter.Write(xQuote)
        End If
        If xIncPunchIn Then
          xStreamWriter.Write(xDelimiter)
          xStreamWriter.Write(xQuote)
          xStreamWriter.Write("Punch In")
          xStreamWriter.Write(xQuote)
        End If
        If xIncPunchOut Then
          xStreamWriter.Write(xDelimiter)
          xStreamWriter.Write(xQuote)
          xStreamWriter.Write("Punch Out")
          xStreamWriter.Write(xQuote)
        End If
        If xIncHours Then
          xStreamWriter.Write(xDelimiter)
          xStreamWriter.Write(xQuote)
          xStreamWriter.Write("Hours")
          xStreamWriter.Write(xQuote)
        End If
        If xIncPieces Then
          xStreamWriter.Write(xDelimiter)
          xStreamWriter.Write(xQuote)
          xStreamWriter.Write("Pieces")
          xStreamWriter.Write(xQuote)
        End If
        If xIncSales Then
          xStreamWriter.Write(xDelimiter)
          xStreamWriter.Write(xQuote)
          xStreamWriter.Write("Sales")
          xStreamWriter.Write(xQuote)
        End If
        If xIncRate Then
          xStreamWriter.Write(xDelimiter)
          xStreamWriter.Write(xQuote)
          xStreamWriter.Write("Rate")
          xStreamWriter.Write(xQuote)
        End If
        If xIncAmount Then
          xStreamWriter.Write(xDelimiter)
          xStreamWriter.Write(xQuote)
          xStreamWriter.Write("Amount")
          xStreamWriter.Write(xQuote)
        End If
        ' WriteLine with an empty string ends the heading row.
        xStreamWriter.WriteLine("")
      End If
      '--- Create the data rows
      For Each xItemNode As Xml.XmlNode In Document.SelectNodes("//Page/Item")
        ' Data rows are always written. The Total row is written only when the totals option is
        ' set.
        If xItemNode.Attributes("Type").Value = "Data" Or _
         xRpFile.OptionTotals Then
          xRow = ""
          If xIncMode Then
            xStreamWriter.Write(xRow)
            xStreamWriter.Write(xQuote)
            xStreamWriter.Write(xItemNode.Attributes("Mode").Value)
            xStreamWriter.Write(xQuote)
            xRow = xDelimiter
          End If
          If xIncStatus Then
            xStreamWriter.Write(xRow)
            xStreamWriter.Write(xQuote)
            xStreamWriter.Write(xItemNode.Attributes("Status").Value)
            xStreamWriter.Write(xQuote)
            xRow = xDelimiter
          End If
          xStreamWriter.Write(xRow)
          xStreamWriter.Write(xQuote)
          ' The Name is trimmed before writing. The other fields are written exactly as stored in
          ' their attributes.
          xStreamWriter.Write(xItemNode.InnerText.Trim)
          xStreamWriter.Write(xQuote)
          If xIncDp Then
            xStreamWriter.Write(xDelimiter)
            xStreamWriter.Write(xQuote)
            xStreamWriter.Write(xItemNode.Attributes("Dp").Value)
            xStreamWriter.Write(xQuote)
          End If
          If xIncJ1 Then
            xStreamWriter.Write(xDelimiter)
            xStreamWriter.Write(xQuote)
            xStreamWriter.Write(xItemNode.Attributes("J1").Value)
            xStreamWriter.Write(xQuote)
          End If
          If xIncJ2 Then
            xStreamWriter.Write(xDelimiter)
            xStreamWriter.Write(xQuote)
            xStreamWriter.Write(xItemNode.Attributes("J2").Value)
            xStreamWriter.Write(xQuote)
          End If
          If xIncJ3 Then
            xStreamWriter.Write(xDelimiter)
            xStreamWriter.Write(xQuote)
            xStreamWriter.Write(xItemNode.Attributes("J3").Value)
            xStreamWriter.Write(xQuote)
          End If
          If xIncIncome Then
            xStreamWriter.Write(xDelimiter)
            xStreamWriter.Write(xQuote)
            xStreamWriter.Write(xItemNode.Attributes("Income").Value)
            xStreamWriter.Write(xQuote)
          End If
          If xIncPunchIn Then
            xStreamWriter.Write(xDelimiter)
            xStreamWriter.Write(xQuote)
            xStreamWriter.Write(xItemNode.Attributes("PunchIn").Value)
            xStreamWriter.Write(xQuote)
          End If
          If xIncPunchOut Then
            xStreamWriter.Write(xDelimiter)
            xStreamWriter.Write(xQuote)
            xStreamWriter.Write(xItemNode.Attributes("PunchOut").Value)
            xStreamWriter.Write(xQuote)
          End If
          If xIncHours Then
            xStreamWriter.Write(xDelimiter)
            xStreamWriter.Write(xQuote)
            xStreamWriter.Write(xItemNode.Attributes("Hours").Value)
            xStreamWriter.Write(xQuote)
          End If
          If xIncPieces Then
            xStreamWriter.Write(xDelimiter)
            xStreamWriter.Write(xQuote)
            xStreamWriter.Write(xItemNode.Attributes("Pieces").Value)
            xStreamWriter.Write(xQuote)
          End If
          If xIncSales Then
            xStreamWriter.Write(xDelimiter)
            xStreamWriter.Write(xQuote)
            xStreamWriter.Write(xItemNode.Attributes("Sales").Value)
            xStreamWriter.Write(xQuote)
          End If
          If xIncRate Then
            xStreamWriter.Write(xDelimiter)
            xStreamWriter.Write(xQuote)
            xStreamWriter.Write(xItemNode.Attributes("Rate").Value)
            xStreamWriter.Write(xQuote)
          End If
          If xIncAmount Then
            xStreamWriter.Write(xDelimiter)
            xStreamWriter.Write(xQuote)
            xStreamWriter.Write(xItemNode.Attributes("Amount").Value)
            xStreamWriter.Write(xQuote)
          End If
          xStreamWriter.WriteLine("")
        End If
      Next
      ' Closing before the message flushes the file to disk before success is reported.
      xStreamWriter.Close()
      MessageBox.Show("The file has been created successfully", _
        "Report File", _
        MessageBoxButtons.OK, _
        MessageBoxIcon.Exclamation)
    Catch xDirEx As System.IO.DirectoryNotFoundException
      ' A directory that does not exist and a denied access each get their own message. Any other
      ' failure shows the full exception text.
      MessageBox.Show("Could not open the file", _
       "Invalid Path", _
       MessageBoxButtons.OK, _
       MessageBoxIcon.Error)
    Catch xAuEx As UnauthorizedAccessException
      MessageBox.Show("Access to the file was denied", _
       "Access Error", _
       MessageBoxButtons.OK, _
       MessageBoxIcon.Error)
    Catch ex As Exception
      MessageBox.Show(ex.ToString)
    Finally
      ' The Finally block makes sure the writer is closed on the error paths too.
      If xStreamWriter IsNot Nothing Then xStreamWriter.Close()
    End Try
  End Sub

End Class
End Namespace
