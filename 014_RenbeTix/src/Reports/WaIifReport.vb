' Builds the XML data for the Washington quarterly industrial insurance report. BuildIifDocument
' appends company, preparer, signatory, period and output elements, then an IIFData block from
' CreateIifData, then paged ReportData rows from BuildReportData. UpdateTotals adds interest,
' penalty and previous balance to the premium total and writes the amount due and grand total.
' When the stored rate option, class, subclass, work or zero-removal settings differ from the
' copies in IIFData, UpdateTotals rebuilds ReportData, so setup changes take effect without a full
' rebuild. The shared mRateSource holds the rate option read by the most recent BuildReportData.
Imports RenbeTix.Support

Namespace Reports

Friend Class WaIifReport
  Inherits WageListReportBase
 
#Region " Declarations "
 
  ''' <summary>
  ''' BuildReportData casts the integer "Rate Option" setting straight to this enum, so member order
  ''' matters: 0 gives one state-setup row, 1 gives department rows, and 2 to 4 pick the job code,
  ''' class or category tables in the Case Else branch.
  ''' </summary>
  Public Enum ppWAIIFRateSource
    StateSetup
    Departments
    JobCodes
    JobClasses
    JobCategories
  End Enum

  ''' <summary>
  ''' One report line. ID links the row to a department or job record so payroll rows can be matched
  ''' to it. GrossPay is held as a formatted string and turned back into a Decimal each time it is
  ''' added to.
  ''' </summary>
  Private Structure ItemData
    Dim ID As Integer
    Dim ItemClass As String
    Dim ItemSub As String
    Dim Nature As String
    Dim GrossPay As String
    Dim Hours As Decimal
    Dim Rate As Decimal
    Dim Premium As Decimal
  End Structure

  ''' <summary>
  ''' Declared Shared, so every instance of the report sees the value from whichever instance built
  ''' its data last.
  ''' </summary>
  Private Shared mRateSource As ppWAIIFRateSource

#End Region

#Region " Form Constants "

  Private Shared mcsName As String = "WA 212-055-000 Employer's Quarterly Report for Industrial Insurance"
  Private Shared mcsPermission As cEnum.UserPermission = cEnum.UserPermission.Regulatory
  Private Shared mcsXmlName As String = "RpTX_WA_IIF"
 
  Public Shared Function GetReportTitle() As String
    Return mcsName
  End Function

  Public Shared Function HasPermission() As Boolean
    Return AppState.Session.Permissions.Checked(mcsPermission)
  End Function

  Public Shared Function GetReportCode() As String
    Return mcsXmlName
  End Function

#End Region

#Region " Initialization "

  ''' <summary>
  ''' Sets up the report as a one-page-type quarterly form whose default range is the previous
  ''' quarter.
  ''' </summary>
  Public Sub New()
    MyBase.New()

    Me.Identifier2 = cEnum.RpIdentifier.TX_WA_IIF
    Me.ReportTitle = mcsName
    Me.State2 = "WA"
    Me.HelpTopic = mcsXmlName
    Me.IsForm = True
    ' Only users with the regulatory permission can change the layout. RunReport and PrintReport
    ' call ResetReport instead of rebuilding when this is False.
    Me.CanChangeLayout = AppState.Session.Permissions.Checked(mcsPermission)
    ' The allowed date choices are combined by adding the enum values.
    Me.AllowableDates2 = cEnum.RpAllowableDates.DateQuarter + cEnum.RpAllowableDates.Custom
    Me.DefaultDates2 = cEnum.RpDefaultDates.DateQuarterPrevious
    Me.IsFiltered = True
    Me.IsSorted = False
    Me.IsBusy = True
    Me.AllowPrintOptions = False
    ' These limits drive the paging in BuildReportData. For example, 60 rows give pages of 20, 37
    ' and 3.
    Me.FirstPageEmployeeLimit = 20
    Me.OtherPageEmployeeLimit = 37
    Me.ApplyPrinterSettings(True, False, "**", 0)
  End Sub
 
#End Region

#Region " Setup "

  ''' <summary>
  ''' Unlike mSetup, this asks for dates before opening the setup dialog and does not refresh totals
  ''' afterwards.
  ''' </summary>
  Public Sub EditSetup()
    If Me.PromptDates("") = DialogResult.OK Then
      Dim setuprp As New RenbeTix.frmRxTX_XX_Setup(Me.Identifier2, Me.MaxRows, Me.Period, "")
      setuprp.ShowDialog()
      setuprp.Dispose()
    End If
  End Sub

  ''' <summary>
  ''' Runs from the display's setup button. Only an OK result refreshes the totals and redisplays,
  ''' because the dialog may have changed the settings that UpdateTotals compares.
  ''' </summary>
  Private Sub mSetup() Handles bf_Display.ClickSetup
    Dim setuprp As New RenbeTix.frmRxTX_XX_Setup(Me.Identifier2, Me.MaxRows, Me.Period, "")
    If setuprp.ShowDialog = DialogResult.OK Then
      UpdateTotals()
      Me.ShowDisplayWindow(False)
    End If
    setuprp.Dispose()
  End Sub

#End Region

#Region " Make and Display "

  ''' <summary>
  ''' Without layout permission the report is reset and shown. Otherwise a cancelled date prompt
  ''' pops the top entry off the session form stack instead of displaying anything.
  ''' </summary>
  Public Sub RunReport()
    If Me.CanChangeLayout = False Then
      Me.ResetReport()
      Me.ShowDisplayWindow(True)
    Else
      If Me.PromptDates("") = DialogResult.OK Then
        Me.BuildIifDocument()
        Me.ShowDisplayWindow(True)
      Else
        AppState.Session.FormStack.Pop()
      End If
    End If
  End Sub

#End Region

#Region " Create "

  ''' <summary>
  ''' Overload for runs where the dates, entity and printer are given rather than prompted.
  ''' MakeAsXml chooses between saving the document and printing it.
  ''' </summary>
  Public Overloads Sub PrintReport(ByVal DatFrst As Date, ByVal DatLast As Date, ByVal entity As String, ByVal pstSet As System.Drawing.Printing.PrinterSettings, ByVal MakeAsXml As Boolean)
    If Me.CanChangeLayout = False Then
      Me.ResetReport()
    Else
      Me.SetDatesAndPrinter(DatFrst, DatLast, entity, pstSet)
      Me.BuildIifDocument()
    End If
    If MakeAsXml = True Then
      Me.SaveReport()
    Else
      Me.PrintReport()
    End If
  End Sub

  Public Sub BuildIifDocument()

    ' The wait cursor is set back to the default at the end of BuildReportData.
    System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

    ' Builds the payroll addup for the chosen date range before any XML is written.
    Me.AddupType = AddupCalculator.BuildPayrollAddup(Me.DateStart2, Me.DateEnd2, False, True)

    ' Each following call appends to Me.Document, so the order of these calls fixes the order of
    ' the elements in the output.
    Me.BuildReportXml()
    Me.AddTaxStateElement()
    Me.WriteLayoutXml()
    ' The Company element must exist before the two SelectSingleNode("//Company") lookups below,
    ' or they return Nothing and AppendChild fails.
    Me.AppendCompanyElement()

    'Add a "TypeOfOrganization" element to the XML file.
    Dim WorkEle As Xml.XmlElement = Me.Document.CreateElement("TypeOfOrganization")
    ' An unset setting yields an empty element rather than a missing one, which UpdateTotals
    ' relies on when it looks the element up.
    WorkEle.InnerText = ReportPrinterBase.ReadSetting(Me.Identifier2, "WA", 0, 6, "Organization", "")
    Me.Document.SelectSingleNode("//Company").AppendChild(WorkEle)

    'Add a "AccountID" element to the XML file.
    WorkEle = Me.Document.CreateElement("AccountID")
    WorkEle.InnerText = ReportPrinterBase.ReadSetting(Me.Identifier2, "WA", 0, 6, "IIF Account Id", "")
    Me.Document.SelectSingleNode("//Company").AppendChild(WorkEle)

    Me.AppendPreparerElement()
    Me.AppendSignatoryElement()
    ' The report period is added before OutputTypes and IIFData.
    Me.AddReportPeriod()

    Me.WriteOutputTypes(False, False, False)

    ' CreateIifData must run first, because BuildReportData writes TotalPages and TotalPremium
    ' into the IIFData nodes it creates.
    Me.CreateIifData()
    Me.BuildReportData()

    ' The page count comes from the TotalPages value that BuildReportData has just written.
    Me.LastPage2 = CInt(Me.Document.SelectSingleNode("//IIFData/TotalPages").InnerText)

    ' The settings now match the IIFData copies, so this call only adds interest, penalty and
    ' balance and does not rebuild the rows.
    Me.UpdateTotals()

  End Sub

  ''' <summary>
  ''' Also runs after the setup dialog on an already built document, so every node it selects must
  ''' already exist from BuildIifDocument.
  ''' </summary>
  Public Sub UpdateTotals()

    'Update the Company data read from the table.
    Me.Document.SelectSingleNode("//Company/AccountID").InnerText = ReportPrinterBase.ReadSetting(Me.Identifier2, "WA", 0, 6, "IIF Account Id", "")
    ' Company values are rewritten from the stored settings on every call, so edits in the setup
    ' dialog appear without a rebuild.
    Me.Document.SelectSingleNode("//Company/TypeOfOrganization").InnerText = ReportPrinterBase.ReadSetting(Me.Identifier2, "WA", 0, 6, "Organization", "")

    'Read the "IIFData" segment.  
    Dim Totals As Decimal
    ' Totals accumulates premium, interest and penalty for AmountDue, then the previous balance
    ' for GrandTotal.
    Dim Amount As Decimal

    ' Any difference between a stored setting and its copy in IIFData means the rows no longer
    ' match the setup, so the copies are updated and the rows rebuilt.
    If Me.Document.SelectSingleNode("//IIFData/RateOption").InnerText <> ReportPrinterBase.ReadSetting(Me.Identifier2, "WA", 0, 6, "Rate Option", 0) Or _
        Me.Document.SelectSingleNode("//IIFData/IIFClass").InnerText <> ReportPrinterBase.ReadSetting(Me.Identifier2, "WA", 0, 6, "IIF Class", "") Or _
        Me.Document.SelectSingleNode("//IIFData/IIFSubClass").InnerText <> ReportPrinterBase.ReadSetting(Me.Identifier2, "WA", 0, 6, "IIF SubClass", "") Or _
        Me.Document.SelectSingleNode("//IIFData/IIFWork").InnerText <> ReportPrinterBase.ReadSetting(Me.Identifier2, "WA", 0, 6, "IIF Work", "") Or _
        Me.Document.SelectSingleNode("//IIFData/RemoveZero").InnerText <> ReportPrinterBase.ReadSetting(Me.Identifier2, "WA", 0, 6, "IIF Zero", "") Then

      ' Refreshing the copies keeps the next comparison from triggering another rebuild.
      ' BuildReportData reads the settings directly, not these nodes.
      Me.Document.SelectSingleNode("//IIFData/RateOption").InnerText = ReportPrinterBase.ReadSetting(Me.Identifier2, "WA", 0, 6, "Rate Option", 0)
      Me.Document.SelectSingleNode("//IIFData/IIFClass").InnerText = ReportPrinterBase.ReadSetting(Me.Identifier2, "WA", 0, 6, "IIF Class", "")
      Me.Document.SelectSingleNode("//IIFData/IIFSubClass").InnerText = ReportPrinterBase.ReadSetting(Me.Identifier2, "WA", 0, 6, "IIF SubClass", "")
      Me.Document.SelectSingleNode("//IIFData/IIFWork").InnerText = ReportPrinterBase.ReadSetting(Me.Identifier2, "WA", 0, 6, "IIF Work", "")
      Me.Document.SelectSingleNode("//IIFData/RemoveZero").InnerText = ReportPrinterBase.ReadSetting(Me.Identifier2, "WA", 0, 6, "IIF Zero", "")

      'Remove the report items element.
      Dim Remove As Xml.XmlNode = Me.Document.SelectSingleNode("//ReportData")
      ' The old ReportData is removed first because BuildReportData appends a new one under the
      ' root, which would otherwise leave two.
      Me.Document.DocumentElement.RemoveChild(Remove)

      ' The rebuild also rewrites TotalPremium, so the sums below use the new premium.
      Me.BuildReportData()
    End If

    'Read the Interest from the table.
    Totals = CDec(Me.Document.SelectSingleNode("//IIFData/TotalPremium").InnerText)
    ' Worked example: premium 120.00 plus interest 1.50 plus penalty 10.00 gives AmountDue 131.50;
    ' a previous balance of 20.00 then gives GrandTotal 151.50.
    Amount = CDec(Me.ReadSetting("Interest", "0.00"))
    Totals += Amount
    Me.Document.SelectSingleNode("//IIFData/Interest").InnerText = Format(Amount, "0.00")

    'Read the Penalty from the table.
    Amount = CDec(Me.ReadSetting("Penalty", "0.00"))
    Totals += Amount
    Me.Document.SelectSingleNode("//IIFData/Penalty").InnerText = Format(Amount, "0.00")

    'Write the amount due for the above totals.
    Me.Document.SelectSingleNode("//IIFData/AmountDue").InnerText = Format(Totals, "0.00")

    'Read the Previous Balance from the table.
    Amount = CDec(Me.ReadSetting("Balance", "0.00"))
    ' The previous balance goes into GrandTotal only, after AmountDue has been written.
    Totals += Amount
    Me.Document.SelectSingleNode("//IIFData/PreviousBalance").InnerText = Format(Amount, "0.00")

    'Write the Grand Total for the above amounts.
    Me.Document.SelectSingleNode("//IIFData/GrandTotal").InnerText = Format(Totals, "0.00")

    ' A rebuild above may have changed the page count, so LastPage2 is read again.
    Me.LastPage2 = CInt(Me.Document.SelectSingleNode("//IIFData/TotalPages").InnerText)

  End Sub

  ''' <summary>
  ''' Copies the current setup values into IIFData so UpdateTotals can detect later changes. The
  ''' money fields start at 0.00 and TotalPages at 1, and these are overwritten by BuildReportData
  ''' and UpdateTotals.
  ''' </summary>
  Private Sub CreateIifData()

    'Create the "IIFData" segment.
    Dim IIFDataEle As Xml.XmlElement = Me.Document.CreateElement("IIFData")

    'Create the "RateOption" element to the "IIFData" segment.
    Dim IifEle As Xml.XmlElement = Me.Document.CreateElement("RateOption")
    ' A default of 0 is the StateSetup rate option.
    IifEle.InnerText = ReportPrinterBase.ReadSetting(Me.Identifier2, "WA", 0, 6, "Rate Option", 0)
    IIFDataEle.AppendChild(IifEle)

    'Create the "IIFClass" element to the "IIFData" segment.
    IifEle = Me.Document.CreateElement("IIFClass")
    IifEle.InnerText = ReportPrinterBase.ReadSetting(Me.Identifier2, "WA", 0, 6, "IIF Class", "")
    IIFDataEle.AppendChild(IifEle)

    'Create the "IIFSubClass" element to the "IIF Data" segment.
    IifEle = Me.Document.CreateElement("IIFSubClass")
    IifEle.InnerText = ReportPrinterBase.ReadSetting(Me.Identifier2, "WA", 0, 6, "IIF SubClass", "")
    IIFDataEle.AppendChild(IifEle)

    'Create the "IIFWork" element to the "IIF Data" segment.
    IifEle = Me.Document.CreateElement("IIFWork")
    IifEle.InnerText = ReportPrinterBase.ReadSetting(Me.Identifier2, "WA", 0, 6, "IIF Work", "")
    IIFDataEle.AppendChild(IifEle)

    'Create the "RemoveZero" element to the "IIF Data" segment.
    IifEle = Me.Document.CreateElement("RemoveZero")
    IifEle.InnerText = ReportPrinterBase.ReadSetting(Me.Identifier2, "WA", 0, 6, "IIF Zero", "0")
    IIFDataEle.AppendChild(IifEle)

    'Create the "TotalPremium" element to the "IIF Data" segment.
    IifEle = Me.Document.CreateElement("TotalPremium")
    IifEle.InnerText = "0.00"
    IIFDataEle.AppendChild(IifEle)

    'Create the "Penalty" element to the "IIF Data" segment.
    IifEle = Me.Document.CreateElement("Penalty")
    IifEle.InnerText = "0.00"
    IIFDataEle.AppendChild(IifEle)

    'Create the "Interest" element to the "IIF Data" segment.
    IifEle = Me.Document.CreateElement("Interest")
    IifEle.InnerText = "0.00"
    IIFDataEle.AppendChild(IifEle)

    'Create the "AmountDue" element to the "IIF Data" segment.
    IifEle = Me.Document.CreateElement("AmountDue")
    IifEle.InnerText = "0.00"
    IIFDataEle.AppendChild(IifEle)

    'Create the "PreviousBalance" element to the "IIF Data" segment.
    IifEle = Me.Document.CreateElement("PreviousBalance")
    IifEle.InnerText = "0.00"
    IIFDataEle.AppendChild(IifEle)

    'Create the "GrandTotal" element to the "IIFData" segment.
    IifEle = Me.Document.CreateElement("GrandTotal")
    IifEle.InnerText = "0.00"
    IIFDataEle.AppendChild(IifEle)

    'Create the "TotalPages" element to the "IIF Data" segment.
    IifEle = Me.Document.CreateElement("TotalPages")
    IifEle.InnerText = "1"
    IIFDataEle.AppendChild(IifEle)

    ' Placed directly under the root, where UpdateTotals and BuildReportData find it with
    ' //IIFData.
    Me.Document.DocumentElement.AppendChild(IIFDataEle)

  End Sub

  ''' <summary>
  ''' Collects one ItemData per rate row according to the rate option and adds up gross pay and
  ''' hours from payroll in the date range. It then computes premium as hours times rate, writes the
  ''' rows as pages into a new ReportData element, and stores TotalPages and TotalPremium in
  ''' IIFData.
  ''' </summary>
  Private Sub BuildReportData()

    Dim Cmd As System.Data.OleDb.OleDbCommand
    Dim Rdr As System.Data.OleDb.OleDbDataReader
    Dim X As Integer
    Dim Data As DataRow
    Dim Amount As Decimal
    Dim PrjHrs As Decimal
    Dim Prm As Decimal
    Dim TotalPrm As Decimal
    Dim WkrRde As Decimal
    Dim IIFRate As Decimal
    Dim Rate1 As Decimal
    Dim Rate2 As Decimal
    Dim IncCal As cEnum.IncCalculation
    Dim ItmDts As New ArrayList
    Dim ItmDt As New ItemData
    Dim IdCoDed92 As Integer	'  IDCoDed for the 1st deduction - Premiums.
    Dim IdCoDed93 As Integer	'  IDCoDed for the 2nd deduction - Premiums - (Contract Trucker) Workers.
    Dim Quarter As Integer
    Dim Row As Integer
    Dim RateCol As String
    Dim Adp As OleDb.OleDbDataAdapter
    Dim DaTbl As DataTable
    Dim JobKind As cEnum.JobType

    X = 0

    System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

    Cmd = New System.Data.OleDb.OleDbCommand
    Cmd.Connection = AppState.Company.Connection

    ' Payroll and income flags are filtered by the first deduction only. The second deduction
    ' contributes only its rate.
    IdCoDed92 = RenbeTix.Deduction.FindIdByAnchor(cEnum.DedAnchor.WA_PremHrs, "WA")
    IdCoDed93 = RenbeTix.Deduction.FindIdByAnchor(cEnum.DedAnchor.WA_PremHrsWkr, "WA")
    ' The rate column is chosen from the quarter of the end date; for example, an end date in the
    ' third quarter reads column Rate3.
    Quarter = cGen.Quarter(Me.DateEnd2)
    RateCol = "Rate" & CStr(Quarter)

    Rate1 = 0
    Cmd.CommandText = "SELECT " & RateCol & " FROM aCoDed WHERE Anchor = " & cEnum.DedAnchor.WA_PremHrs
    If IsDBNull(Cmd.ExecuteScalar) = False Then Rate1 = CDec(Cmd.ExecuteScalar)

    Rate2 = 0
    Cmd.CommandText = "SELECT " & RateCol & " FROM aCoDed WHERE Anchor = " & cEnum.DedAnchor.WA_PremHrsWkr
    If IsDBNull(Cmd.ExecuteScalar) = False Then Rate2 = CDec(Cmd.ExecuteScalar)

    ' The combined rate per hour; for example, 0.50 plus 0.25 gives 0.75. It is used for the
    ' single state-setup row and for the row with ID 1.
    IIFRate = Rate1 + Rate2

    'Read the "RateOption" from the table.
    mRateSource = CInt(ReportPrinterBase.ReadSetting(Me.Identifier2, "WA", 0, 6, "Rate Option", 0))

    ' Each branch fills ItmDts and sets TotalPrm; the code after the Select handles all rate
    ' options the same way.
    Select Case mRateSource

      Case ppWAIIFRateSource.StateSetup

        ItmDt.ItemClass = ReportPrinterBase.ReadSetting(Me.Identifier2, "WA", 0, 6, "IIF Class", "")
        ItmDt.ItemSub = ReportPrinterBase.ReadSetting(Me.Identifier2, "WA", 0, 6, "IIF SubClass", "")
        ItmDt.Nature = ReportPrinterBase.ReadSetting(Me.Identifier2, "WA", 0, 6, "IIF Work", "")

        ' Pays with status 1 in the date range that carry the first deduction. Each of their
        ' income rows is returned for checking against the deduction flag.
        Cmd.CommandText = "SELECT aPyInc.Calculation, aPyInc.Flags, aPyInc.Hours, aPyInc.Amount" & _
                          " FROM (aPy INNER JOIN aPyDed ON aPy.Id = aPyDed.IdPy) INNER JOIN aPyInc ON aPy.Id = aPyInc.IdPy" & _
                          " WHERE aPy.Status = 1 AND (aPy.PayDate BETWEEN ? AND ?)" & _
                          " AND aPyDed.IdCoDed = ?"
        Cmd.Parameters.Clear()
        Cmd.Parameters.Add("@FirstDate", OleDb.OleDbType.Date).Value = Me.DateStart2
        Cmd.Parameters.Add("@LastDate", OleDb.OleDbType.Date).Value = Me.DateEnd2
        Cmd.Parameters.Add("@IdCoDed", OleDb.OleDbType.Integer).Value = IdCoDed92
        Rdr = Cmd.ExecuteReader
        Do While Rdr.Read
          ' BitCheck tests the income row's Flags against the deduction ID, so only income flagged
          ' for this deduction is counted.
          If cGen.BitCheck(CStr(Rdr("Flags")), IdCoDed92) = True Then
            WkrRde += CDec(Rdr("Amount"))
            IncCal = CInt(Rdr("Calculation"))
            ' Hours count only for hour- or unit-based income. Other income adds to gross pay
            ' without adding hours.
            If IncCal = cEnum.IncCalculation.Hours Or IncCal = cEnum.IncCalculation.Units Then
              PrjHrs += CDec(Rdr("Hours"))
            End If
          End If
        Loop
        Rdr.Close()

        WkrRde = cGen.Round(WkrRde, cEnum.Round.CentsForcedB)
        ItmDt.Hours = CDec(Format(PrjHrs, "0.00####"))
        ItmDt.GrossPay = Format(WkrRde, "0.00")
        ItmDt.Rate = CDec(Format(IIFRate, "0.00000"))
        ' Premium is hours times the combined rate rounded to cents; for example, 400.25 hours at
        ' 0.50 gives 200.125 before rounding.
        Prm = cGen.Round(PrjHrs * IIFRate, cEnum.Round.Cents)
        ItmDt.Premium = CDec(Format(Prm, "0.00"))
        ItmDts.Add(ItmDt)

        TotalPrm = Prm

      Case ppWAIIFRateSource.Departments

        '  The departments.
        Cmd.CommandText = "SELECT aDp.Id, aDp.Title, aDp.Abbreviation" & _
                          " FROM aDp" & _
                          " WHERE Status = 1" & _
                          " ORDER BY ListPosition"
        ' One row per active department, in list order, with zero amounts until payroll is added
        ' below.
        Rdr = Cmd.ExecuteReader
        Do While Rdr.Read
          ItmDt.ID = CInt(Rdr("Id"))
          ItmDt.ItemClass = CStr(Rdr("Abbreviation"))
          ItmDt.ItemSub = ""
          ItmDt.Nature = CStr(Rdr("Title"))
          ItmDt.Hours = CDec("0.00")
          ItmDt.GrossPay = "0.00"
          ItmDt.Rate = CDec("0.00")
          Prm = cGen.Round(PrjHrs * IIFRate, cEnum.Round.Cents)
          ItmDt.Premium = CDec("0.00")
          ItmDts.Add(ItmDt)
        Loop
        Rdr.Close()

        'Update Rate for First Row with the Deduction 92 + 93
        For X = 0 To ItmDts.Count - 1
          ItmDt = CType(ItmDts(X), ItemData)
          ' The row with ID 1 takes its class, subclass and work from the state setup and the
          ' company-wide rates. Every other row derives its codes from its abbreviation and its
          ' rates from the record.
          If ItmDt.ID = 1 Then
            ItmDt.ItemClass = ReportPrinterBase.ReadSetting(Me.Identifier2, "WA", 0, 6, "IIF Class", "")
            ItmDt.ItemSub = ReportPrinterBase.ReadSetting(Me.Identifier2, "WA", 0, 6, "IIF SubClass", "")
            ItmDt.Nature = ReportPrinterBase.ReadSetting(Me.Identifier2, "WA", 0, 6, "IIF Work", "")
            IIFRate = Rate1 + Rate2
          Else
            ' Dashes and spaces are stripped, then the first four characters become the class and
            ' the next two the subclass. For example, "1234-56" gives "1234" and "56", and "12"
            ' leaves both empty.
            RateCol = ItmDt.ItemClass
            RateCol = RateCol.Replace("-", "")
            RateCol = RateCol.Replace(" ", "")
            If RateCol.Length >= 4 Then
              ItmDt.ItemClass = RateCol.Substring(0, 4)
            Else
              ItmDt.ItemClass = ""
            End If
            If RateCol.Length >= 6 Then
              ItmDt.ItemSub = RateCol.Substring(4, 2)
            Else
              ItmDt.ItemSub = ""
            End If
            ' Sums the department's rates for both deductions.
            IIFRate = JobRecord.GetRate(ItmDt.ID, cEnum.JobType.Department, IdCoDed92) + JobRecord.GetRate(ItmDt.ID, cEnum.JobType.Department, IdCoDed93)
          End If

          ItmDt.Rate = CDec(Format(IIFRate, "0.00000"))
          ItmDts(X) = ItmDt
        Next

        ' Same pay query with the pay's department added. Each income amount goes to the
        ' department row whose ID matches, and pays in departments with no row are not counted.
        Cmd.CommandText = "SELECT aPy.IdDp, aPyInc.Calculation, aPyInc.Flags, aPyInc.Hours, aPyInc.Amount" & _
                          " FROM (aPy INNER JOIN aPyDed ON aPy.Id = aPyDed.IdPy) INNER JOIN aPyInc ON aPy.Id = aPyInc.IdPy" & _
                          " WHERE aPy.Status = 1 AND (aPy.PayDate BETWEEN ? AND ?)" & _
                          " AND aPyDed.IdCoDed = ?"
        Cmd.Parameters.Clear()
        Cmd.Parameters.Add("@FirstDate", OleDb.OleDbType.Date).Value = Me.DateStart2
        Cmd.Parameters.Add("@LastDate", OleDb.OleDbType.Date).Value = Me.DateEnd2
        Cmd.Parameters.Add("@IdCoDed", OleDb.OleDbType.Integer).Value = IdCoDed92

        Rdr = Cmd.ExecuteReader

        Do While Rdr.Read
          Row = CInt(Rdr("IdDp"))
          If cGen.BitCheck(CStr(Rdr("Flags")), IdCoDed92) Then

            IncCal = CInt(Rdr("Calculation"))

            For X = 0 To ItmDts.Count - 1
              ItmDt = CType(ItmDts(X), ItemData)
              If ItmDt.ID = Row Then
                Amount = CDec(ItmDt.GrossPay) + CDec(Rdr("Amount"))
                ItmDt.GrossPay = Format(Amount, "0.00")
                If IncCal = cEnum.IncCalculation.Hours Or IncCal = cEnum.IncCalculation.Units Then
                  ' PrjHrs is reused here as a scratch sum for the matched row.
                  PrjHrs = ItmDt.Hours + CDec(Rdr("Hours"))
                  ItmDt.Hours = CDec(Format(PrjHrs, "0.00####"))
                End If
                ItmDts(X) = ItmDt
                Exit For
              End If
            Next

          End If
        Loop

        Rdr.Close()

        ' Gross pay is rounded once per row after all income has been added.
        For X = 0 To ItmDts.Count - 1
          ItmDt = CType(ItmDts(X), ItemData)
          Amount = cGen.Round(CDec(ItmDt.GrossPay), cEnum.Round.CentsForcedB)
          ItmDt.GrossPay = Format(Amount, "0.00")
          ItmDts(X) = ItmDt
        Next

        ' The total is the sum of the already rounded row premiums, so it equals the sum of the
        ' printed premiums.
        TotalPrm = 0
        For X = 0 To ItmDts.Count - 1
          ItmDt = CType(ItmDts(X), ItemData)
          Amount = ItmDt.Hours
          IIFRate = ItmDt.Rate

          Prm = cGen.Round(Amount * IIFRate, cEnum.Round.Cents)
          ItmDt.Premium = CDec(Format(Prm, "0.00"))
          TotalPrm = TotalPrm + Prm

          ItmDts(X) = ItmDt
        Next

      ' The job tables share one shape, so only the table name, the pay-job ID column and the job
      ' type passed to GetRate differ between the three options.
      Case Else 'JobCodes, JobClasses, JobCategories

        Dim DaJob As String = ""
        Dim TySubID As String = ""

        Select Case mRateSource
          Case ppWAIIFRateSource.JobCodes
            DaJob = "aJ1"
            TySubID = "aPyJb.IdJ1"
            JobKind = cEnum.JobType.JobCode
          Case ppWAIIFRateSource.JobClasses
            DaJob = "aJ2"
            TySubID = "aPyJb.IdJ2"
            JobKind = cEnum.JobType.JobClass
          Case ppWAIIFRateSource.JobCategories
            DaJob = "aJ3"
            TySubID = "aPyJb.IdJ3"
            JobKind = cEnum.JobType.JobCategory
        End Select

        '  The jobcodes, classes or categories.
        Cmd.CommandText = "SELECT Id, Title, Abbreviation" & _
                          " FROM " & DaJob & _
                          " WHERE Status = 1" & _
                          " ORDER BY ListPosition"
        ' One row per active record of the chosen table, in list order.
        Rdr = Cmd.ExecuteReader
        Do While Rdr.Read
          ItmDt.ID = CInt(Rdr("Id"))
          ItmDt.ItemClass = CStr(Rdr("Abbreviation"))
          ItmDt.ItemSub = ""
          ItmDt.Nature = CStr(Rdr("Title"))
          ItmDt.Hours = CDec("0.00")
          ItmDt.GrossPay = "0.00"
          ItmDt.Rate = CDec("0.00")
          ItmDt.Premium = CDec("0.00")
          Prm = cGen.Round(PrjHrs * IIFRate, cEnum.Round.Cents)
          ItmDts.Add(ItmDt)
        Loop
        Rdr.Close()

        'Update Rate for First Row with the Deduction 92 + 93
        For X = 0 To ItmDts.Count - 1
          ItmDt = CType(ItmDts(X), ItemData)
          ' As in the department branch, ID 1 uses the state setup codes and the combined rate,
          ' and other IDs derive their codes from the abbreviation.
          If ItmDt.ID = 1 Then
            ItmDt.ItemClass = ReportPrinterBase.ReadSetting(Me.Identifier2, "WA", 0, 6, "IIF Class", "")
            ItmDt.ItemSub = ReportPrinterBase.ReadSetting(Me.Identifier2, "WA", 0, 6, "IIF SubClass", "")
            ItmDt.Nature = ReportPrinterBase.ReadSetting(Me.Identifier2, "WA", 0, 6, "IIF Work", "")
            IIFRate = Rate1 + Rate2
          Else
            RateCol = ItmDt.ItemClass
            RateCol = RateCol.Replace("-", "")
            RateCol = RateCol.Replace(" ", "")
            If RateCol.Length >= 4 Then
              ItmDt.ItemClass = RateCol.Substring(0, 4)
            Else
              ItmDt.ItemClass = ""
            End If
            If RateCol.Length >= 6 Then
              ItmDt.ItemSub = RateCol.Substring(4, 2)
            Else
              ItmDt.ItemSub = ""
            End If
            IIFRate = JobRecord.GetRate(ItmDt.ID, JobKind, IdCoDed92) + JobRecord.GetRate(ItmDt.ID, JobKind, IdCoDed93)
          End If

          ItmDt.Rate = CDec(Format(IIFRate, "0.00000"))
          ItmDts(X) = ItmDt
        Next

        ' Pays are loaded into a DataTable rather than read with a reader, so Cmd can be reused
        ' for the per-pay job query inside the loop.
        Cmd.CommandText = "SELECT aPy.Id, aPy.PayByJob, aPyInc.IdCoInc, aPyInc.Calculation, aPyInc.Flags, aPyInc.Hours, aPyInc.Amount" & _
               " FROM (aPy INNER JOIN aPyDed ON aPy.Id = aPyDed.IdPy) INNER JOIN aPyInc ON aPy.Id = aPyInc.IdPy" & _
               " WHERE aPy.Status = 1 AND (aPy.PayDate BETWEEN ? AND ?)" & _
               " AND aPyDed.IdCoDed = ?"
        Cmd.Parameters.Clear()
        Cmd.Parameters.Add("@FirstDate", OleDb.OleDbType.Date).Value = Me.DateStart2
        Cmd.Parameters.Add("@LastDate", OleDb.OleDbType.Date).Value = Me.DateEnd2
        Cmd.Parameters.Add("@IdCoDed", OleDb.OleDbType.Integer).Value = IdCoDed92

        Adp = New OleDb.OleDbDataAdapter
        Adp.SelectCommand = Cmd

        DaTbl = New DataTable
        Adp.Fill(DaTbl)

        For Each Data In DaTbl.Rows
          If cGen.BitCheck(CStr(Data("Flags")), IdCoDed92) = True Then
            ' A pay split by job is spread over its job lines for the same company income item,
            ' and each line's amount and hours go to the row for that line's job ID.
            If CBool(Data("PayByJob")) = True Then
              Cmd.CommandText = "SELECT " & TySubID & " AS IdJx, aPyJbInc.Calculation, aPyJbInc.Hours, aPyJbInc.Amount FROM aPyJb LEFT JOIN aPyJbInc ON aPyJb.Id = aPyJbInc.IdPyJb" & _
                                " WHERE aPyJb.IdPy = ? AND aPyJbInc.IdCoInc = ?"
              Cmd.Parameters.Clear()
              Cmd.Parameters.Add("@IdPy", OleDb.OleDbType.Integer).Value = Data("Id")
              Cmd.Parameters.Add("@IdCoInc", OleDb.OleDbType.Integer).Value = Data("IdCoInc")
              Rdr = Cmd.ExecuteReader
              Do While Rdr.Read
                Row = CInt(Rdr("IdJx"))
                IncCal = CInt(Rdr("Calculation"))
                For X = 0 To ItmDts.Count - 1
                  ItmDt = CType(ItmDts(X), ItemData)
                  If ItmDt.ID = Row Then
                    Amount = CDec(ItmDt.GrossPay) + CDec(Rdr("Amount"))
                    ItmDt.GrossPay = Format(Amount, "0.00")
                    If IncCal = cEnum.IncCalculation.Hours Or IncCal = cEnum.IncCalculation.Units Then
                      PrjHrs = ItmDt.Hours + CDec(Rdr("Hours"))
                      ItmDt.Hours = CDec(Format(PrjHrs, "0.00####"))
                    End If
                    ItmDts(X) = ItmDt
                    Exit For
                  End If
                Next
              Loop
              Rdr.Close()
            Else
              ' A pay that is not split by job goes entirely to the row with ID 1; if no such row
              ' exists, the pay is not counted.
              IncCal = CInt(Data("Calculation"))
              For X = 0 To ItmDts.Count - 1
                ItmDt = CType(ItmDts(X), ItemData)
                If ItmDt.ID = 1 Then
                  Amount = CDec(ItmDt.GrossPay) + CDec(Data("Amount"))
                  ItmDt.GrossPay = Format(Amount, "0.00")
                  If IncCal = cEnum.IncCalculation.Hours Or IncCal = cEnum.IncCalculation.Units Then
                    PrjHrs = ItmDt.Hours + CDec(Data("Hours"))
                    ItmDt.Hours = CDec(Format(PrjHrs, "0.00####"))
                  End If
                  ItmDts(X) = ItmDt
                  Exit For
                End If
              Next
            End If
          End If
        Next

        For X = 0 To ItmDts.Count - 1
          ItmDt = CType(ItmDts(X), ItemData)
          Amount = cGen.Round(CDec(ItmDt.GrossPay), cEnum.Round.CentsForcedB)
          ItmDt.GrossPay = Format(Amount, "0.00")
          ItmDts(X) = ItmDt
        Next

        ' TotalPrm still holds its initial 0 on this path, so it ends as the sum of the rounded
        ' row premiums.
        For X = 0 To ItmDts.Count - 1
          ItmDt = CType(ItmDts(X), ItemData)
          Amount = ItmDt.Hours
          IIFRate = ItmDt.Rate

          Prm = cGen.Round(Amount * IIFRate, cEnum.Round.Cents)
          ItmDt.Premium = CDec(Format(Prm, "0.00"))
          TotalPrm = TotalPrm + Prm

          ItmDts(X) = ItmDt
        Next

    End Select

    ' When the zero-removal setting is on, rows with zero hours are dropped. The index check keeps
    ' the final entry in every case; for example, hours [0, 5, 0] become [5, 0].
    If CBool(ReportPrinterBase.ReadSetting(Me.Identifier2, "WA", 0, 6, "IIF Zero", "0")) = True Then
      For X = 0 To ItmDts.Count - 1
        If X >= ItmDts.Count - 1 Then Exit For
        ItmDt = CType(ItmDts(X), ItemData)
        If ItmDt.Hours = 0 Then
          ItmDts.RemoveAt(X)
          X = X - 1
        End If
      Next
    End If

    Dim xeRt As Xml.XmlElement = Nothing
    Dim xePg As Xml.XmlElement = Nothing
    Dim xeIt As Xml.XmlElement = Nothing
    Dim xeIx As Xml.XmlElement = Nothing
    Dim xeXs As Xml.XmlElement = Nothing

    Dim NewPg As Boolean
    Dim Count As Integer
    Dim PgNum As Integer

    ' NewPg starts a Page element on the next row; Count counts the rows on the current page.
    NewPg = True
    PgNum = 0
    Count = 0

    'Create the "ReportData" segment.
    xeRt = Me.Document.CreateElement("ReportData")

    For X = 0 To ItmDts.Count - 1

      ItmDt = CType(ItmDts(X), ItemData)
      If NewPg = True Then
        'Create a new page for the information that will be listed below and establish a page number.
        PgNum += 1
        Count = 0
        xePg = Me.Document.CreateElement("Page")
        xePg.SetAttribute("Number", CStr(PgNum))
        'Add a "PageType" element to identify whether the page is primary or continuation.
        xeXs = Me.Document.CreateElement("PageType")
        ' Only the first page is marked Primary, and every later page is marked Continuation.
        If PgNum > 1 Then
          xeXs.InnerText = "Continuation"
        Else
          xeXs.InnerText = "Primary"
        End If
        xePg.AppendChild(xeXs)
        xeIt = Me.Document.CreateElement("ReportItems")
        NewPg = False
      End If

      xeIx = Me.Document.CreateElement("Item")
      xeXs = Me.Document.CreateElement("Class")
      xeXs.InnerText = ItmDt.ItemClass

      xeIx.AppendChild(xeXs)
      xeXs = Me.Document.CreateElement("SubClass")
      xeXs.InnerText = ItmDt.ItemSub

      xeIx.AppendChild(xeXs)
      xeXs = Me.Document.CreateElement("NatureOfWork")
      xeXs.InnerText = ItmDt.Nature

      xeIx.AppendChild(xeXs)
      xeXs = Me.Document.CreateElement("GrossPayroll")
      xeXs.InnerText = ItmDt.GrossPay

      xeIx.AppendChild(xeXs)
      xeXs = Me.Document.CreateElement("Hours")
      xeXs.InnerText = Format(ItmDt.Hours, "0.00####")

      xeIx.AppendChild(xeXs)
      xeXs = Me.Document.CreateElement("Rate")
      xeXs.InnerText = Format(ItmDt.Rate, "0.00000")

      xeIx.AppendChild(xeXs)
      xeXs = Me.Document.CreateElement("Premium")
      xeXs.InnerText = Format(ItmDt.Premium, "0.00####")

      xeIx.AppendChild(xeXs)
      xeIt.AppendChild(xeIx)

      Count += 1

      ' And binds tighter than Or, so a page closes when page 1 reaches FirstPageEmployeeLimit,
      ' when a later page reaches OtherPageEmployeeLimit, or at the last row. For example, 25 rows
      ' give pages of 20 and 5; with no rows no page is written and TotalPages becomes 0.
      If PgNum = 1 And Count >= FirstPageEmployeeLimit Or PgNum > 1 And Count >= OtherPageEmployeeLimit Or X = ItmDts.Count - 1 Then
        'Update the "ReportItems" segment on the XML file.
        xePg.AppendChild(xeIt)
        xeRt.AppendChild(xePg)
        NewPg = True
      End If

    Next

    'Update the "ReportData" segment on the XML file.
    Me.Document.DocumentElement.AppendChild(xeRt)

    'Update the "TotalPages" element to the XML file.
    Me.Document.SelectSingleNode("//IIFData/TotalPages").InnerText = CStr(PgNum)

    ' Overwrites the placeholder TotalPages of 1 set by CreateIifData.
    Me.LastPage2 = CInt(Me.Document.SelectSingleNode("//IIFData/TotalPages").InnerText)

    ' UpdateTotals starts its amount due from this value.
    Me.Document.SelectSingleNode("//IIFData/TotalPremium").InnerText = Format(TotalPrm, "0.00")

    Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Default

  End Sub

  ''' <summary>
  ''' Adds a single plain-paper output type and the three display options, written as "True" or
  ''' "False" through CStr.
  ''' </summary>
  Private Sub WriteOutputTypes(ByVal XOffsets As Boolean, ByVal YOffsets As Boolean, ByVal Shading As Boolean)

    Dim xeTz As Xml.XmlElement
    Dim xeTy As Xml.XmlElement

    'Add an "OutputTypes" element to the XML file.
    xeTz = Me.Document.CreateElement("OutputTypes")
    xeTy = Me.Document.CreateElement("Output")
    xeTy.SetAttribute("Type", "1")
    xeTy.SetAttribute("Tabs", "111")
    xeTy.SetAttribute("FormsPerPage", "1")
    xeTy.InnerText = "Generate and fill-in the form on plain paper."
    xeTz.AppendChild(xeTy)
    Me.Document.DocumentElement.AppendChild(xeTz)

    'Add an "OutputOptions" element to the XML file.
    xeTz = Me.Document.CreateElement("OutputOptions")
    xeTy = Me.Document.CreateElement("Show_DataOffsets")
    xeTy.InnerText = CStr(XOffsets)
    xeTz.AppendChild(xeTy)
    xeTy = Me.Document.CreateElement("Show_FormOffsets")
    xeTy.InnerText = CStr(YOffsets)
    xeTz.AppendChild(xeTy)
    xeTy = Me.Document.CreateElement("Show_Shading")
    xeTy.InnerText = CStr(Shading)
    xeTz.AppendChild(xeTy)

    xeTz.AppendChild(xeTy)
    Me.Document.DocumentElement.AppendChild(xeTz)

  End Sub

#End Region

End Class

End Namespace
