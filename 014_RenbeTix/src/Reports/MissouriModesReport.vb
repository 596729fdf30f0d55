' Builds the Missouri MODES-4-7 quarterly contribution and wage report, a multi-quarter form with
' 9 employees on the first page and 21 on later ones. BuildMoReport runs the base-class steps and
' writes its own output types, output options and contact block. It then adds the 10% and 20%
' penalty dates, zero placeholders for the user-entered charges, and the Sold, CeasedEmployment
' and AddressChanged flags. UpdateMoTotals fills those placeholders from saved settings and adds
' them to the tax due. It runs at the end of each build and after the setup dialog closes with OK.
Imports RenbeTix
Imports RenbeTix.Support

Namespace Reports
Friend Class MissouriModesReport
  Inherits WageListReportBase

#Region " Report Properties "
  ' The [public properties] of this class identify the report 
  '   to the rest of the application. 
  Private Shared _RpTitle As String = "MO MODES-4-7 Quarterly Contribution and Wage Report"
  Private Shared _RpPermission As cEnum.UserPermission = cEnum.UserPermission.Reports
  Private Shared _RptName As String = "RpTX_MO_MODES47"
  Public Sub New()
    MyBase.New()

    ' Main Properties
    MyBase.Identifier2 = cEnum.RpIdentifier.TX_MO_MODES47
    MyBase.ReportTitle = _RpTitle
    MyBase.State2 = "MO"
    MyBase.HelpTopic = _RptName
    MyBase.IsForm = True
    ' IsMultiQuarter, like the Include flags below, only configures the base class, which decides
    ' what each wage list row carries.
    MyBase.IsMultiQuarter = True
    MyBase.CanChangeLayout = AppState.Session.Permissions.Checked(_RpPermission)

    ' Prompts
    MyBase.AllowableDates2 = cEnum.RpAllowableDates.QtrOnly Or cEnum.RpAllowableDates.MonthAndQtr
    MyBase.DefaultDates2 = cEnum.RpDefaultDates.QtrCur

    MyBase.IsFiltered = True
    MyBase.IsSorted = True
    MyBase.IsBusy = True

    ' The first page holds fewer employees (9) than the later pages (21).
    MyBase.FirstPageEmployeeLimit = 9
    MyBase.OtherPageEmployeeLimit = 21

    MyBase.IncludeMonthlyEmployment = True
    MyBase.IncludeTaxableWages = True
    MyBase.IncludeExcessWages = True
    MyBase.IncludeWeeks = True
    MyBase.IncludeHours = True
    MyBase.IncludeDateHired = True
    MyBase.IncludeDateTerminated = True

    MyBase.ApplyPrinterSettings(True, False, "**", 0)
  End Sub

  Public Shared Function GetMoReportTitle() As String
    Return _RpTitle
  End Function
  Public Shared Function HasMoPermission() As Boolean
    Return AppState.Session.Permissions.Checked(_RpPermission)
  End Function
  Public Shared Function GetMoReportCode() As String
    Return _RptName
  End Function
#End Region

  Public Sub ShowMoSetup()
    If Me.PromptDates("") = DialogResult.OK Then
      ' Using disposes the dialog even if ShowDialog throws, and the dialog result is ignored
      ' here.
      Using MySetup As New frmRxTX_XX_Setup(Identifier2, MaxRows, Period, "")  ' it will allow the user to change some parameter values.
        MySetup.ShowDialog()
      End Using
    End If

  End Sub

  Private Sub ClickSetup() Handles bf_Display.ClickSetup
    Using MySetup As New frmRxTX_XX_Setup(Identifier2, MaxRows, Period, "")  ' it will allow the user to change some parameter values.

      ' On OK only the user-entered amounts and flags are refreshed and the window redrawn,
      ' without rebuilding the payroll data.
      If MySetup.ShowDialog() = DialogResult.OK Then
        UpdateMoTotals()
        Me.ShowDisplayWindow(False)
      End If
    End Using
  End Sub

  Public Sub RunMoReport()
    ' user clicked button on new displayform 
    ' ask for parameters (like date)

    If CanChangeLayout = False Then
      ResetReport()
      Me.ShowDisplayWindow(True)

    Else
      ' A cancelled date prompt pops the form stack and builds nothing.
      If Me.PromptDates("") = DialogResult.OK Then
        BuildMoReport()
        Me.ShowDisplayWindow(True)
      Else
        AppState.Session.FormStack.Pop()
      End If

    End If


  End Sub

  Public Sub PrintMoReport(ByVal pStartDate As Date, ByVal pEndDate As Date, ByVal pQuarterCode As String, ByVal pPrinterSettings As System.Drawing.Printing.PrinterSettings, ByVal pDisplayReport As Boolean)
    If CanChangeLayout = False Then
      ResetReport()
    Else
      Me.SetDatesAndPrinter(pStartDate, pEndDate, pQuarterCode, pPrinterSettings)
      BuildMoReport()
    End If

    ' pDisplayReport True saves the report; False prints it.
    If pDisplayReport Then
      SaveReport()
    Else
      PrintReport()
    End If
  End Sub

  Public Sub BuildMoReport()
    Cursor.Current = Cursors.WaitCursor
    ' The addup and the employee list must be loaded before BuildReportXml creates the Document
    ' that everything below appends to.
    AddupType = AddupCalculator.BuildPayrollAddup(DateStart2, DateEnd2, False, True)
    LoadEmployees()
    BuildReportXml()

    ' get data from the DB
    Dim oneDate As Date
    Dim page As Xml.XmlElement

    ' DisplayOptions
    '--------------------------------------------------------------
    Dim element As Xml.XmlElement = Document.CreateElement("OutputTypes")
    Dim child As Xml.XmlElement

    ' 1. create output types and add to xml
    ' plain paper
    child = Document.CreateElement("Output")
    child.SetAttribute("Type", "1")
    child.SetAttribute("Tabs", "111")
    child.SetAttribute("FormsPerPage", "1")
    child.InnerText = "Generate and fill-in the form on plain-paper"
    element.AppendChild(child)

    ' complete  form
    child = Document.CreateElement("Output")
    child.SetAttribute("Type", "2")
    child.SetAttribute("Tabs", "100")
    child.SetAttribute("FormsPerPage", "1")
    child.InnerText = "Fill-in the data on an existing blank form"
    element.AppendChild(child)

    ' Preaddressed Form
    child = Document.CreateElement("Output")
    child.SetAttribute("Type", "3")
    child.SetAttribute("Tabs", "100")
    child.SetAttribute("FormsPerPage", "1")
    child.InnerText = "Fill-in the data on an existing preaddressed form"
    element.AppendChild(child)

    ' Employer Copy
    child = Document.CreateElement("Output")
    child.SetAttribute("Type", "4")
    child.SetAttribute("Tabs", "100")
    child.SetAttribute("FormsPerPage", "1")
    child.InnerText = "Print the report as an Employer's Copy"
    element.AppendChild(child)

    Document.DocumentElement.AppendChild(element)

    ' 2. add output behaviors to xml
    element = Document.CreateElement("OutputOptions")

    ' Each option is stored as the text CStr(True), which is "True".
    child = Document.CreateElement("Show_DataOffsets")
    child.InnerText = CStr(True)
    element.AppendChild(child)

    child = Document.CreateElement("Show_FormOffsets")
    child.InnerText = CStr(True)
    element.AppendChild(child)

    child = Document.CreateElement("Show_Shading")
    child.InnerText = CStr(True)
    element.AppendChild(child)

    element.AppendChild(child)

    Document.DocumentElement.AppendChild(element)

    AddTaxStateElement()
    WriteLayoutXml()
    AppendCompanyElement()

    ' Contact info
    element = Document.CreateElement("Contact")
    child = Document.CreateElement("Name")
    child.InnerText = AppState.Session.Co.GetSetting("Contact", "Name", "")
    element.AppendChild(child)
    child = Document.CreateElement("Title")
    child.InnerText = AppState.Session.Co.GetSetting("Contact", "Title", "")
    element.AppendChild(child)
    child = Document.CreateElement("Phone")
    child.InnerText = AppState.Session.Co.GetSetting("Contact", "Telephone", "")
    element.AppendChild(child)
    child = Document.CreateElement("Fax")
    child.InnerText = AppState.Session.Co.GetSetting("Contact", "Fax", "")
    element.AppendChild(child)
    child = Document.CreateElement("Email")
    child.InnerText = AppState.Session.Co.GetSetting("Contact", "Email", "")
    element.AppendChild(child)

    Document.DocumentElement.AppendChild(element)

    AppendPreparerElement()
    AppendSignatoryElement()
    AddReportPeriod()
    ' -------------------
    ' calculate the 10% and 20% penalty dates

    oneDate = cGen.LastDateOfMonth(DateEnd2.AddMonths(2))

    ' The 10% date is the last day of the month two months after DateEnd2. For a quarter ending on
    ' the last day of March, this is the last day of May.
    element = Document.CreateElement("Percent10Date")
    element.InnerText = Format(oneDate, "yyyy-MM-dd")
    Document.SelectSingleNode("//ReportPeriod").AppendChild(element)

    ' The 20% date is one month later, at the last day of the month three months after DateEnd2
    ' (the last day of June in the same example).
    oneDate = cGen.LastDateOfMonth(DateEnd2.AddMonths(3))

    element = Document.CreateElement("Percent20Date")
    element.InnerText = Format(oneDate, "yyyy-MM-dd")
    Document.SelectSingleNode("//ReportPeriod").AppendChild(element)

    ' AddUiData creates the UIData node, and the charge placeholders below are added to it.
    ' UpdateMoTotals replaces their "0.00" values.
    AddEmployeeCounts()
    AddUiData()

    element = Document.CreateElement("UI_Assessment")
    element.InnerText = "0.00"
    Document.SelectSingleNode("//UIData").AppendChild(element)

    element = Document.CreateElement("UI_Interest")
    element.InnerText = "0.00"
    Document.SelectSingleNode("//UIData").AppendChild(element)

    element = Document.CreateElement("UI_Penalty")
    element.InnerText = "0.00"
    Document.SelectSingleNode("//UIData").AppendChild(element)

    element = Document.CreateElement("UI_Outstanding")
    element.InnerText = "0.00"
    Document.SelectSingleNode("//UIData").AppendChild(element)

    element = Document.CreateElement("UI_Adjustment")
    element.InnerText = "0.00"
    Document.SelectSingleNode("//UIData").AppendChild(element)

    element = Document.CreateElement("UI_TotalAmountDue")
    element.InnerText = "0.00"
    Document.SelectSingleNode("//UIData").AppendChild(element)

    ' -------------------
    element = Document.CreateElement("AdditionalData")
    ' The three flags start as "False" and are replaced by UpdateMoTotals with the saved settings,
    ' which default to "0".
    child = Document.CreateElement("Sold")
    child.InnerText = "False"
    element.AppendChild(child)
    child = Document.CreateElement("CeasedEmployment")
    child.InnerText = "False"
    element.AppendChild(child)
    child = Document.CreateElement("AddressChanged")
    child.InnerText = "False"
    element.AppendChild(child)

    Document.DocumentElement.AppendChild(element)
    ' -------------------

    ' --------
    page = Document.CreateElement("Page")
    page.SetAttribute("Number", "1") ' attributes will contain unique info that can be numerical
    element = Document.CreateElement("PageType") ' types will contain String that define particular types
    element.InnerText = "Primary"
    page.AppendChild(element)
    Document.DocumentElement.AppendChild(page)

    ' The Primary page 1 is appended before the wage list pages, and LastPage2 is read back from
    ' the WageList node that this call writes.
    Me.WriteWageListPages(1)

    ' Get number of pages
    LastPage2 = CInt(Document.SelectSingleNode("//WageList/LastPage").InnerText)

    UpdateMoTotals()

  End Sub

  Public Sub UpdateMoTotals()
    ' Read any amounts previously entered by the user
    Dim sold As String = Me.ReadSetting("Sold", "0")
    Document.SelectSingleNode("//AdditionalData/Sold").InnerText = sold
    sold = Me.ReadSetting("Ceased Employment", "0")
    Document.SelectSingleNode("//AdditionalData/CeasedEmployment").InnerText = sold
    sold = Me.ReadSetting("Address Changed", "0")
    Document.SelectSingleNode("//AdditionalData/AddressChanged").InnerText = sold

    Dim amount As Decimal
    'get the total tax due and add the amounts entered by the user
    Dim TotalAmount As Decimal = CType(Document.SelectSingleNode("//UIData/UI_TaxDue").InnerText, Decimal)

    ' Every entered amount, including Adjustment, is added. For example, 300.00 + 5.00 + 1.25 + 0
    ' + 0 + (−2.00) = 304.25, so a reduction has to be entered as a negative value.
    amount = CType(Me.ReadSetting("Assessment", "0.00"), Decimal)
    TotalAmount = TotalAmount + amount
    Document.SelectSingleNode("//UIData/UI_Assessment").InnerText = Format(amount, "0.00")

    amount = CType(Me.ReadSetting("Interest", "0.00"), Decimal)
    TotalAmount = TotalAmount + amount
    Document.SelectSingleNode("//UIData/UI_Interest").InnerText = Format(amount, "0.00")

    amount = CType(Me.ReadSetting("Penalty", "0.00"), Decimal)
    TotalAmount = TotalAmount + amount
    Document.SelectSingleNode("//UIData/UI_Penalty").InnerText = Format(amount, "0.00")

    amount = CType(Me.ReadSetting("Outstanding", "0.00"), Decimal)
    TotalAmount = TotalAmount + amount
    Document.SelectSingleNode("//UIData/UI_Outstanding").InnerText = Format(amount, "0.00")

    amount = CType(Me.ReadSetting("Adjustment", "0.00"), Decimal)
    TotalAmount = TotalAmount + amount
    Document.SelectSingleNode("//UIData/UI_Adjustment").InnerText = Format(amount, "0.00")

    ' The grand total is written only once, after all five amounts have been added and stored in
    ' their own nodes.
    Document.SelectSingleNode("//UIData/UI_TotalAmountDue").InnerText = Format(TotalAmount, "0.00")

  End Sub

End Class
End Namespace
