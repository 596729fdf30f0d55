' Builds and outputs three state quarterly unemployment-insurance contribution and wage forms
' (Mississippi UI-2/3, Montana UI 5/5A and North Carolina UI-101), each as a subclass of
' WageListReportBase. Every class follows the same path: a permission check and date prompt, then
' a Build method that computes payroll addups, loads employees and assembles an XML Document with
' output options, company, period, counts, UI totals and wage list pages. After the build, an
' Apply method reads user setup values (interest, penalties, credits) and rewrites the total nodes
' that the build created. The Apply methods therefore always need a built Document and must run
' after Build, either from Build itself or from the display's setup handler.
Option Strict Off
Option Explicit On 

Namespace Reports

   ''' <summary>
   ''' Mississippi form; its UI data adds a second taxable-wage deduction to the regular SUI
   ''' figures, so the totals carry two rates and two tax amounts.
   ''' </summary>
   Friend Class MsUi2Report
      Inherits WageListReportBase

      ''' <summary>
      ''' Shared per class, so the static Get/Has functions can report the title, report code and
      ''' permission without creating an instance.
      ''' </summary>
      Private Shared bf_Description As String = "MS UI-2/3 Employers Quarterly Contribution Report and Wage Report"
      Private Shared bf_FeaturePermission As RenbeTix.Support.cEnum.UserPermission = RenbeTix.Support.cEnum.UserPermission.bf_USAdvanced
      Private Shared bf_FormName As String = "RpTX_MS_UI2"

      '----------------------------------------------------------------------------------
      Sub New()

         MyBase.New()
         Identifier2 = RenbeTix.Support.cEnum.RpIdentifier.bf_FormUSMSQuarterly

         ReportTitle = bf_Description

         State2 = ("MS")

         HelpTopic = bf_FormName

         IsForm = True

         ' Captured once at construction; later permission changes only show up in
         ' HasMsUi2Permission, which checks again on every call.
         CanChangeLayout = (AppState.Session.Permissions.Checked(bf_FeaturePermission))

         ' Valid Date types
         AllowableDates2 = RenbeTix.Support.cEnum.RpAllowableDates.bf_AllowMonth Or RenbeTix.Support.cEnum.RpAllowableDates.bf_AllowQuarter

         ' Allowable dates combine month and quarter flags with Or, while the default selection is
         ' the quarter.
         DefaultDates2 = RenbeTix.Support.cEnum.RpDefaultDates.bf_DefaultQuarter


         IsFiltered = True
         IsSorted = True
         IsBusy = True
         ' Each state class sets its own first-page and later-page limits; here the first page
         ' allows 10 and each later page 24.
         FirstPageEmployeeLimit = 10
         OtherPageEmployeeLimit = 24

         Me.ApplyPrinterSettings(True, False, "**", 0)

      End Sub

      '----------------------------------------------------------------------------------
      Public Shared Function GetMsUi2Title() As String
         GetMsUi2Title = bf_Description
      End Function


      '----------------------------------------------------------------------------------
      Public Shared Function HasMsUi2Permission() As Boolean
         ' Evaluated live on each call, unlike the CanChangeLayout value fixed in the constructor.
         HasMsUi2Permission = (AppState.Session.Permissions.Checked(bf_FeaturePermission))
      End Function

      '----------------------------------------------------------------------------------
      Public Shared Function GetMsUi2ReportCode() As String
         GetMsUi2ReportCode = bf_FormName
      End Function


      '----------------------------------------------------------------------------------
      Public Sub ShowMsUi2Setup()

         ' The setup dialog opens only after the user confirms dates; its result is not checked
         ' and nothing in the Document is recalculated here, unlike the display's setup handler.
         ' Dispose is explicit because a form shown with ShowDialog is not disposed on close.
         If DialogResult.OK = Me.PromptDates("") Then
            Dim lFormSetup As New RenbeTix.frmRxTX_XX_Setup(Identifier2, MaxRows, Period, "")
            Call lFormSetup.ShowDialog()
            Call lFormSetup.Dispose()
         End If

      End Sub

      ''' <summary>
      ''' Runs from the display's setup button; only on OK are the setup values reapplied to the
      ''' already built Document and the window refreshed, so the Document must exist before this
      ''' event can fire.
      ''' </summary>
      Private Sub bf_Display_ClickSetup() Handles bf_Display.ClickSetup
         Dim lFormSetup As New RenbeTix.frmRxTX_XX_Setup(Identifier2, MaxRows, Period, "")
         If DialogResult.OK = lFormSetup.ShowDialog() Then
         ' Load up the setup
            ApplyMsUi2Interest()
         ' Refresh the display
            Call Me.ShowDisplayWindow(False)
         End If
         Call lFormSetup.Dispose()

      End Sub

      '----------------------------------------------------------------------------------
      Public Sub ProcessMsUi2Report()

         ' Three outcomes: without permission the report is reset and shown without prompting;
         ' with permission and OK on the date prompt it is built and shown; cancelling the prompt
         ' pops this form off the session form stack.
         If (CanChangeLayout = False) Then
            Call ResetReport()
            Call Me.ShowDisplayWindow(True)
         ElseIf DialogResult.OK = Me.PromptDates("") Then
            Call BuildMsUi2Xml()
            Call Me.ShowDisplayWindow(True)
         Else
            Call AppState.Session.FormStack.Pop()
         End If

      End Sub

      '----------------------------------------------------------------------------------
      '----------------------------------------------------------------------------------
      Public Sub PrintMsUi2Report(ByVal Date_Start As Date, ByVal Date_End As Date, ByVal EmployeeSelectionCriteria As String, ByVal OverridePrintSettings As Printing.PrinterSettings, ByVal PreviewReport As Boolean)

         ' Non-interactive entry: the passed dates, selection and printer settings replace the
         ' prompt, and without permission the report is only reset before output.
         If (CanChangeLayout = False) Then
            Call ResetReport()
         Else
            Call Me.SetDatesAndPrinter(Date_Start, Date_End, EmployeeSelectionCriteria, OverridePrintSettings)

            Call BuildMsUi2Xml()
         End If

         ' PreviewReport True saves the report instead of sending it to the printer.
         If (PreviewReport = True) Then
            Call SaveReport()
         Else
            Call PrintReport()
         End If

      End Sub

      '----------------------------------------------------------------------------------
      Public Sub BuildMsUi2Xml()

         ' Shows the wait cursor for the rest of the build; nothing in this method restores it.
         System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

         ' The addup for the selected range is computed first because every rate, wage base and
         ' amount read below comes from AddupType.DedData.
         AddupType = AddupCalculator.BuildPayrollAddup(DateStart2, DateEnd2, False, True)

         Call LoadEmployees()

         Call BuildReportXml()

         Dim Tax_MSUTAX As Decimal
         Dim Tax_STUTAX As Decimal
         Dim SumOfRates As Decimal
         Dim Int_STUTAX As Integer
         Dim Int_MSUTAX As Integer
         Dim Page As Xml.XmlElement
         ' Only one output type (plain paper) is offered, and the three display options below are
         ' fixed to True rather than passed in as the other classes do.
         Dim XtraNode As Xml.XmlElement = Document.CreateElement("OutputTypes")
         Dim xElem As Xml.XmlElement = Document.CreateElement("Output")

         ' Define how the output will be presented
         xElem.SetAttribute("Type", "1")
         xElem.SetAttribute("Tabs", "111")
         xElem.SetAttribute("FormsPerPage", "1")
         xElem.InnerText = ("Generate and fill-in the form on plain-paper")
         XtraNode.AppendChild(xElem)

         Document.DocumentElement.AppendChild(XtraNode)

         'add other output options
         XtraNode = Document.CreateElement("OutputOptions")
         xElem = Document.CreateElement("Show_DataOffsets")
         xElem.InnerText = CStr(True)
         XtraNode.AppendChild(xElem)

         xElem = Document.CreateElement("Show_FormOffsets")
         xElem.InnerText = CStr(True)
         XtraNode.AppendChild(xElem)

         xElem = Document.CreateElement("Show_Shading")
         xElem.InnerText = CStr(True)
         XtraNode.AppendChild(xElem)
         XtraNode.AppendChild(xElem)

         Document.DocumentElement.AppendChild(XtraNode)

         ' These calls fill the Document before the header totals below, which select //UIData and
         ' //UIData/UI_TaxDue and would fail with a null node if they were not there yet.
         Call AddTaxStateElement()
         Call WriteLayoutXml()
         Call AppendCompanyElement()
         Call AppendPreparerElement()
         Call AppendSignatoryElement()
         Call AddReportPeriod()
         Call AddEmployeeCounts()
         Call AddUiData()

      ' Also handle header totals with user specified MSUTAX percent
         Int_MSUTAX = RenbeTix.Deduction.FindIdByAnchor(RenbeTix.Support.cEnum.DedAnchor.emp_UI_SUI_Taxable, "MS")
         ' Two deduction ids for Mississippi are looked up: the regular SUI taxable entry and the
         ' second taxable entry whose wage base, rate and amount fill the UI_TC nodes.
         Int_STUTAX = RenbeTix.Deduction.FindIdByAnchor(RenbeTix.Support.cEnum.DedAnchor.emp_UI_SUI_Taxable___Mississippi_Tax_User, "MS")

         XtraNode = Document.CreateElement("UI_TCWagebase")
         ' Amounts use "0.00"; a wage base of 14000 is written as "14000.00".
         XtraNode.InnerText = Format(AddupType.DedData(Int_STUTAX).Wagebase, "0.00")
         Document.SelectSingleNode("//UIData").AppendChild(XtraNode)

         XtraNode = Document.CreateElement("UI_TCRate")
         ' Rates use "0.00####", keeping at least two and at most six decimals, so 1.5 becomes
         ' "1.50" and 0.123456 stays "0.123456".
         XtraNode.InnerText = Format(AddupType.DedData(Int_STUTAX).Rate, "0.00####")
         Tax_STUTAX = AddupType.DedData(Int_STUTAX).Amount
         Document.SelectSingleNode("//UIData").AppendChild(XtraNode)

         XtraNode = Document.CreateElement("UI_TCAmount")
         XtraNode.InnerText = Format(Tax_STUTAX, "0.00")
         Document.SelectSingleNode("//UIData").AppendChild(XtraNode)

         XtraNode = Document.CreateElement("UI_TotalRate")
         ' The total rate is the plain sum of the two rates, e.g. 1.2 + 0.2 gives "1.40".
         SumOfRates = AddupType.DedData(Int_MSUTAX).Rate + AddupType.DedData(Int_STUTAX).Rate
         XtraNode.InnerText = Format(SumOfRates, "0.00####")
         Document.SelectSingleNode("//UIData").AppendChild(XtraNode)

         XtraNode = Document.CreateElement("UI_TotalTaxDue")
         ' The SUI tax already in UI_TaxDue is parsed back from its text and the second tax amount
         ' is added, e.g. 250.00 + 30.00 gives UI_TotalTaxDue "280.00"; the variable now holds the
         ' combined total, not the SUI tax alone.
         Tax_MSUTAX = CDec(Document.SelectSingleNode("//UIData/UI_TaxDue").InnerText)
         Tax_MSUTAX = Tax_MSUTAX + Tax_STUTAX
         XtraNode.InnerText = Format(Tax_MSUTAX, "0.00")
         Document.SelectSingleNode("//UIData").AppendChild(XtraNode)

         ' Interest, damages and total due start at zero here; ApplyMsUi2Interest overwrites them
         ' at the end of the build, so these nodes must exist before that call.
         XtraNode = Document.CreateElement("UI_Interest")
         XtraNode.InnerText = ("0.00")
         Document.SelectSingleNode("//UIData").AppendChild(XtraNode)

         XtraNode = Document.CreateElement("UI_Damages")
         XtraNode.InnerText = ("0.00")
         Document.SelectSingleNode("//UIData").AppendChild(XtraNode)

         XtraNode = Document.CreateElement("UI_TotalDue")
         XtraNode.InnerText = ("0.00")
         Document.SelectSingleNode("//UIData").AppendChild(XtraNode)

         ' An explicit first Page element marked Primary is appended before the wage list pages,
         ' numbered 1.
         Page = Document.CreateElement("Page")
         Page.SetAttribute("Number", "1")
         XtraNode = Document.CreateElement("PageType")
         XtraNode.InnerText = "Primary"
         Page.AppendChild(XtraNode)
         Document.DocumentElement.AppendChild(Page)
         Me.WriteWageListPages(1)

         ' The page count is read back from the Document after the wage pages are written; a
         ' missing node throws a NullReferenceException and non-numeric text makes CInt throw.
         LastPage2 = CInt(Document.SelectSingleNode("//WageList/LastPage").InnerText)

         ' Must run last, since it reads UI_TotalTaxDue and writes into the interest, damages and
         ' total-due nodes created above.
         Call ApplyMsUi2Interest()

      End Sub

      '----------------------------------------------------------------------------------
      Public Sub ApplyMsUi2Interest()
      ' Loads up the interest and damages defauls from the setup
         Dim DefaultValue As Decimal

         ' Calculate Grand Total (taxdue + interest + damages)
         ' ---------------------------------------------------
         Dim T_TaxDue As Decimal = CDec(Document.SelectSingleNode("//UIData/UI_TotalTaxDue").InnerText)

         ' ...Interest
         DefaultValue = CDec(Me.ReadSetting("Interest", "0.00"))
         ' The grand total starts from UI_TotalTaxDue and adds the saved interest, then damages;
         ' with 280.00, interest 5.00 and damages 10.00, UI_TotalDue becomes "295.00". Each
         ' setting defaults to "0.00" when not set, leaving the total unchanged.
         T_TaxDue = T_TaxDue + DefaultValue
         ' The interest is written back too, so reapplying after setup changes replaces the old
         ' value instead of accumulating.
         Document.SelectSingleNode("//UIData/UI_Interest").InnerText = Format(DefaultValue, "0.00")

         ' ...Damages
         DefaultValue = CDec(Me.ReadSetting("Damages", "0.00"))
         T_TaxDue = T_TaxDue + DefaultValue
         Document.SelectSingleNode("//UIData/UI_Damages").InnerText = Format(DefaultValue, "0.00")

         ' Display Results
         Document.SelectSingleNode("//UIData/UI_TotalDue").InnerText = Format(T_TaxDue, "0.00")

      End Sub
   End Class

   ''' <summary>
   ''' Montana form; its tax due is recomputed from taxable wages and a combined rate that adds the
   ''' MT AF rate to the SUI rate.
   ''' </summary>
   Friend Class MtUi5Report
      Inherits WageListReportBase

      Private Shared bf_Description As String = "MT UI 5/5A Quarterly Contribution and Wage Report"
      Private Shared bf_FeaturePermission As RenbeTix.Support.cEnum.UserPermission = RenbeTix.Support.cEnum.UserPermission.bf_USAdvanced
      Private Shared bf_FormName As String = "RpTX_MT_UI5"

      '----------------------------------------------------------------------------------
      Sub New()

         MyBase.New()
         Identifier2 = RenbeTix.Support.cEnum.RpIdentifier.bf_FormUSMTUI5

         ReportTitle = bf_Description

         State2 = ("MT")

         HelpTopic = bf_FormName

         IsForm = True

         ' Unlike the Mississippi class, this one also sets IsAlwaysAvailable.
         IsAlwaysAvailable = True

         CanChangeLayout = (AppState.Session.Permissions.Checked(bf_FeaturePermission))

      ' Valid Date types
         AllowableDates2 = RenbeTix.Support.cEnum.RpAllowableDates.bf_AllowMonth Or RenbeTix.Support.cEnum.RpAllowableDates.bf_AllowQuarter

         DefaultDates2 = RenbeTix.Support.cEnum.RpDefaultDates.bf_DefaultQuarter


         IsFiltered = True
         IsSorted = True
         IsBusy = True
         FirstPageEmployeeLimit = 14
         OtherPageEmployeeLimit = 21

         ' Monthly employment, taxable wages and excess wages are requested for this form's wage
         ' data, with limits of 14 on the first page and 21 on later pages.
         IncludeMonthlyEmployment = True
         IncludeTaxableWages = True
         Me.IncludeExcessWages = True

         Me.ApplyPrinterSettings(True, False, "**", 0)


      End Sub

      '----------------------------------------------------------------------------------
      Public Shared Function GetMtUi5Title() As String
         GetMtUi5Title = bf_Description
      End Function

      '----------------------------------------------------------------------------------
      Public Shared Function HasMtUi5Permission() As Boolean
         HasMtUi5Permission = (AppState.Session.Permissions.Checked(bf_FeaturePermission))
      End Function

      '----------------------------------------------------------------------------------
      Public Shared Function GetMtUi5ReportCode() As String
         GetMtUi5ReportCode = bf_FormName
      End Function


      '----------------------------------------------------------------------------------
      Public Sub ShowMtUi5Setup()

         If DialogResult.OK = Me.PromptDates("") Then
            Dim lFormSetup As New RenbeTix.frmRxTX_XX_Setup(Identifier2, MaxRows, Period, "")
            Call lFormSetup.ShowDialog()
            Call lFormSetup.Dispose()
         End If

      End Sub

      ''' <summary>
      ''' On OK the credit, adjustment, interest and penalty are reapplied to the existing Document
      ''' before refreshing, so the totals follow the new setup without a full rebuild.
      ''' </summary>
      Private Sub bf_Display_ClickSetup() Handles bf_Display.ClickSetup
         Dim lFormSetup As New RenbeTix.frmRxTX_XX_Setup(Identifier2, MaxRows, Period, "")
         If DialogResult.OK = lFormSetup.ShowDialog() Then
         ' Load up the setup
            ApplyMtUi5Credit()
         ' Refresh the display
            Call Me.ShowDisplayWindow(False)
         End If
         Call lFormSetup.Dispose()

      End Sub

      '----------------------------------------------------------------------------------
      Public Sub ProcessMtUi5Report()

         ' Same three-way flow as the other classes: reset without permission, build after
         ' confirmed dates, or pop the form stack when the date prompt is cancelled.
         If (CanChangeLayout = False) Then
            Call ResetReport()
            Call Me.ShowDisplayWindow(True)
         ElseIf DialogResult.OK = Me.PromptDates("") Then
            Call BuildMtUi5Xml()
         ' Refresh the display
            Call Me.ShowDisplayWindow(True)
         Else
            Call AppState.Session.FormStack.Pop()
         End If

      End Sub

      '----------------------------------------------------------------------------------
      '----------------------------------------------------------------------------------
      Public Sub PrintMtUi5Report(ByVal Date_Start As Date, ByVal Date_End As Date, ByVal EmployeeSelectionCriteria As String, ByVal OverridePrintSettings As Printing.PrinterSettings, ByVal PreviewReport As Boolean)

         ' Without permission only ResetReport runs, so the passed dates and printer settings are
         ' ignored and the reset report is output.
         If (CanChangeLayout = False) Then
            Call ResetReport()
         Else
            Call Me.SetDatesAndPrinter(Date_Start, Date_End, EmployeeSelectionCriteria, OverridePrintSettings)

            Call BuildMtUi5Xml()

         End If

         If (PreviewReport = True) Then
            Call SaveReport()
         Else
            Call PrintReport()
         End If

      End Sub

      '----------------------------------------------------------------------------------
      Public Sub BuildMtUi5Xml()

         ' The build order matches the other classes: addup, employees, base XML, then the
         ' state-specific nodes.
         System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

         AddupType = AddupCalculator.BuildPayrollAddup(DateStart2, DateEnd2, False, True)

         Call LoadEmployees()

         Call BuildReportXml()

         ' Output options come from the helper with all three flags True, giving the same display
         ' settings the Mississippi class writes inline.
         Call Me.MT5_BuildReport_OutputSetup(True, True, True)

         Call AddTaxStateElement()
         Call WriteLayoutXml()
         Call AppendCompanyElement()
         Call AddReportPeriod()
         Call AddEmployeeCounts()
         Call AddUiData()

      ' Special Totals For MT5
         Dim TaxDue As Decimal
         Dim CombinedRate As Decimal

         'get global ded table entries for AF
         Dim Int_MTAF As Integer = RenbeTix.Deduction.FindIdByAnchor(RenbeTix.Support.cEnum.DedAnchor.emp_UI_MT_AF_WAGES, "MT")
         ' The AF deduction's rate and amount are written as their own nodes before being combined
         ' with the SUI rate.
         Dim XtraNode As Xml.XmlElement = Document.CreateElement("UI_AFRate")
         XtraNode.InnerText = Format(AddupType.DedData(Int_MTAF).Rate, "0.00####")
         Document.SelectSingleNode("//UIData").AppendChild(XtraNode)

         XtraNode = Document.CreateElement("UI_AFTaxDue")
         XtraNode.InnerText = Format(AddupType.DedData(Int_MTAF).Amount, "0.00")
         Document.SelectSingleNode("//UIData").AppendChild(XtraNode)

         ' The SUI deduction is looked up with State2, which the constructor sets to "MT", so both
         ' rates belong to Montana.
         CombinedRate = AddupType.DedData(Int_MTAF).Rate + AddupType.DedData(RenbeTix.Deduction.FindIdByAnchor(RenbeTix.Support.cEnum.DedAnchor.emp_UI_SUI_Taxable, State2)).Rate
         XtraNode = Document.CreateElement("UI_CombinedRate")
         XtraNode.InnerText = Format(CombinedRate, "0.00####")
         Document.SelectSingleNode("//UIData").AppendChild(XtraNode)

         ' Rates are percentages, so the combined rate is divided by 100: taxable wages 10000.00
         ' at 1.5 + 0.13 = 1.63 gives 163.00.
         TaxDue = CDec(Document.SelectSingleNode("//UIData/UI_TaxableWages").InnerText) * (CombinedRate / 100)
         ' This replaces the UI_TaxDue value already in the Document with the combined-rate
         ' amount, which ApplyMtUi5Credit then uses as its starting point.
         Document.SelectSingleNode("//UIData/UI_TaxDue").InnerText = Format(TaxDue, "0.00")

      ' Total data for the report

         XtraNode = Document.CreateElement("UI_Credit")
         ' All seven total nodes start at zero and exist only so ApplyMtUi5Credit can overwrite
         ' them; it selects each by path and fails if one is missing.
         XtraNode.InnerText = ("0.00")
         Document.SelectSingleNode("//UIData").AppendChild(XtraNode)

         XtraNode = Document.CreateElement("UI_PriorQtrAdjust")
         XtraNode.InnerText = ("0.00")
         Document.SelectSingleNode("//UIData").AppendChild(XtraNode)

         XtraNode = Document.CreateElement("UI_Subtotal")
         XtraNode.InnerText = ("0.00")
         Document.SelectSingleNode("//UIData").AppendChild(XtraNode)

         XtraNode = Document.CreateElement("UI_Interest")
         XtraNode.InnerText = ("0.00")
         Document.SelectSingleNode("//UIData").AppendChild(XtraNode)

         XtraNode = Document.CreateElement("UI_Penalty")
         XtraNode.InnerText = ("0.00")
         Document.SelectSingleNode("//UIData").AppendChild(XtraNode)

         XtraNode = Document.CreateElement("UI_InterestPenalty")
         XtraNode.InnerText = ("0.00")
         Document.SelectSingleNode("//UIData").AppendChild(XtraNode)

         XtraNode = Document.CreateElement("UI_PaymentEnclosed")
         XtraNode.InnerText = ("0.00")
         Document.SelectSingleNode("//UIData").AppendChild(XtraNode)

         Call Me.WriteWageListPages(1)

         ' Read back after the wage pages are written; CInt throws if the node text is not a whole
         ' number.
         LastPage2 = CInt(Document.SelectSingleNode("//WageList/LastPage").InnerText)

      ' Handle any last minute defaults
         ApplyMtUi5Credit()

      End Sub

      '----------------------------------------------------------------------------------
      Public Sub ApplyMtUi5Credit()
      ' Loads up the credit, interest and penalty defaults from the setup

         Dim TT_TaxDue As Decimal
         ' TT_TaxDue is reused in turn for the credit, the prior-quarter adjustment, the interest
         ' and finally interest plus penalty; T_TaxDue carries the running total.
         Dim T_Penalty As Decimal
         Dim T_TaxDue As Decimal = CDec(Document.SelectSingleNode("//UIData/UI_TaxDue").InnerText)

      ' Subtotal
         ' ...Credit
         TT_TaxDue = CDec(Me.ReadSetting("Credit", "0.00"))
         ' The credit is subtracted and the adjustment added: with tax due 163.00, credit 20.00
         ' and adjustment 5.00, UI_Subtotal becomes "148.00".
         T_TaxDue = T_TaxDue - TT_TaxDue
         Document.SelectSingleNode("//UIData/UI_Credit").InnerText = Format(TT_TaxDue, "0.00")
         ' ... Prior Qtr Adjustments
         TT_TaxDue = CDec(Me.ReadSetting("PriorQtrAjustment", "0.00"))
         T_TaxDue = T_TaxDue + TT_TaxDue
         Document.SelectSingleNode("//UIData/UI_PriorQtrAdjust").InnerText = Format(TT_TaxDue, "0.00")

         ' Enter Sub Total
         Document.SelectSingleNode("//UIData/UI_Subtotal").InnerText = Format(T_TaxDue, "0.00")
      ' --------------------------

      ' INTEREST + PENALTY == INTEREST PENALTY
         '...Interest
         TT_TaxDue = CDec(Me.ReadSetting("Interest", "0.00"))
         Document.SelectSingleNode("//UIData/UI_Interest").InnerText = Format(TT_TaxDue, "0.00")

         '..Penalty
         T_Penalty = CDec(Me.ReadSetting("Penalty", "0.00"))
         ' Interest and penalty are summed into one figure and added to the subtotal: interest
         ' 3.00 plus penalty 2.00 gives UI_InterestPenalty "5.00" and, from 148.00,
         ' UI_PaymentEnclosed "153.00".
         TT_TaxDue = TT_TaxDue + T_Penalty
         T_TaxDue = T_TaxDue + TT_TaxDue
         Document.SelectSingleNode("//UIData/UI_Penalty").InnerText = Format(T_Penalty, "0.00")

         'Enter Interest + Penalty
         Document.SelectSingleNode("//UIData/UI_InterestPenalty").InnerText = Format(TT_TaxDue, "0.00")

      ' Enter Total Grand
         Document.SelectSingleNode("//UIData/UI_PaymentEnclosed").InnerText = Format(T_TaxDue, "0.00")
      End Sub

      ''' <summary>
      ''' Writes the OutputTypes and OutputOptions nodes at the Document root; the three flags are
      ''' written as their Boolean text ("True" or "False").
      ''' </summary>
      Private Sub MT5_BuildReport_OutputSetup(ByVal InOffsets As Boolean, ByVal InGrid As Boolean, ByVal InShading As Boolean)
         Dim Output As Xml.XmlElement
         Dim xElem As Xml.XmlElement

         ' Define how the output will be presented
         Output = Document.CreateElement("OutputTypes")
         ' Only the plain-paper output type is offered for this form.
         xElem = Document.CreateElement("Output")
         xElem.SetAttribute("Type", "1")
         xElem.SetAttribute("Tabs", "111")
         xElem.SetAttribute("FormsPerPage", "1")
         xElem.InnerText = ("Generate and fill-in the form on plain paper.")
         Output.AppendChild(xElem)

         Document.DocumentElement.AppendChild(Output)

         'add other output options
         Output = Document.CreateElement("OutputOptions")
         xElem = Document.CreateElement("Show_DataOffsets")
         xElem.InnerText = CStr(InOffsets)
         Output.AppendChild(xElem)

         xElem = Document.CreateElement("Show_FormOffsets")
         xElem.InnerText = CStr(InGrid)
         Output.AppendChild(xElem)

         xElem = Document.CreateElement("Show_Shading")
         xElem.InnerText = CStr(InShading)
         Output.AppendChild(xElem)
         Output.AppendChild(xElem)

         Document.DocumentElement.AppendChild(Output)

      End Sub

   End Class

   ''' <summary>
   ''' North Carolina form; interest and two separate penalties are added to the tax due to give the
   ''' amount due.
   ''' </summary>
   Friend Class NcUi101Report
      Inherits WageListReportBase

      Private Shared bf_Description As String = "NC UI-101 Employer's Quarterly Tax and Wage Report"
      Private Shared bf_FeaturePermission As RenbeTix.Support.cEnum.UserPermission = RenbeTix.Support.cEnum.UserPermission.bf_USAdvanced
      Private Shared bf_FormName As String = "RpTX_NC_UI101"

      '----------------------------------------------------------------------------------
      Sub New()

         MyBase.New()
         Identifier2 = RenbeTix.Support.cEnum.RpIdentifier.bf_FormUSNCUI101

         ReportTitle = bf_Description

         State2 = ("NC")

         HelpTopic = bf_FormName

         IsForm = True

         IsAlwaysAvailable = True

         CanChangeLayout = (AppState.Session.Permissions.Checked(bf_FeaturePermission))

      ' Valid Date types
         AllowableDates2 = RenbeTix.Support.cEnum.RpAllowableDates.bf_AllowMonth Or RenbeTix.Support.cEnum.RpAllowableDates.bf_AllowQuarter

         DefaultDates2 = RenbeTix.Support.cEnum.RpDefaultDates.bf_DefaultQuarter


         IsFiltered = True
         IsSorted = True
         IsBusy = True
         FirstPageEmployeeLimit = 10
         OtherPageEmployeeLimit = 22

         ' Seasonal data, taxable wages and excess wages are requested, with 10 employees on the
         ' first page and 22 on later pages.
         IncludeSeasonal = True
         IncludeTaxableWages = True
         Me.IncludeExcessWages = True

         Me.ApplyPrinterSettings(True, False, "**", 0)


      End Sub

      '----------------------------------------------------------------------------------
      Public Shared Function GetNcUi101Title() As String
         GetNcUi101Title = bf_Description
      End Function


      '----------------------------------------------------------------------------------
      Public Shared Function HasNcUi101Permission() As Boolean
         HasNcUi101Permission = (AppState.Session.Permissions.Checked(bf_FeaturePermission))
      End Function

      '----------------------------------------------------------------------------------
      Public Shared Function GetNcUi101ReportCode() As String
         GetNcUi101ReportCode = bf_FormName
      End Function


      '----------------------------------------------------------------------------------
      Public Sub ShowNcUi101Setup()

         If DialogResult.OK = Me.PromptDates("") Then
            Dim lFormSetup As New RenbeTix.frmRxTX_XX_Setup(Identifier2, MaxRows, Period, "")
            Call lFormSetup.ShowDialog()
            Call lFormSetup.Dispose()
         End If

      End Sub

      ''' <summary>
      ''' On OK the interest and both penalties are reapplied to the built Document before the
      ''' display refreshes.
      ''' </summary>
      Private Sub bf_Display_ClickSetup() Handles bf_Display.ClickSetup
         Dim lFormSetup As New RenbeTix.frmRxTX_XX_Setup(Identifier2, MaxRows, Period, "")
         If DialogResult.OK = lFormSetup.ShowDialog() Then
         ' Load up the setup
            ApplyNcUi101Interest()
         ' Refresh the display
            Call Me.ShowDisplayWindow(False)
         End If
         Call lFormSetup.Dispose()

      End Sub

      '----------------------------------------------------------------------------------
      Public Sub ProcessNcUi101Report()

         ' Reset without permission, build after confirmed dates, otherwise pop the form stack.
         If (CanChangeLayout = False) Then
            Call ResetReport()
            Call Me.ShowDisplayWindow(True)
         ElseIf DialogResult.OK = Me.PromptDates("") Then
            Call BuildNcUi101Xml()
         ' Refresh the display
            Call Me.ShowDisplayWindow(True)
         Else
            Call AppState.Session.FormStack.Pop()
         End If

      End Sub

      '----------------------------------------------------------------------------------
      '----------------------------------------------------------------------------------
      Public Sub PrintNcUi101Report(ByVal Date_Start As Date, ByVal Date_End As Date, ByVal EmployeeSelectionCriteria As String, ByVal OverridePrintSettings As Printing.PrinterSettings, ByVal PreviewReport As Boolean)

         ' PreviewReport chooses SaveReport over PrintReport after either branch.
         If (CanChangeLayout = False) Then
            Call ResetReport()
         Else
            Call Me.SetDatesAndPrinter(Date_Start, Date_End, EmployeeSelectionCriteria, OverridePrintSettings)

            Call BuildNcUi101Xml()

         End If

         If (PreviewReport = True) Then
            Call SaveReport()
         Else
            Call PrintReport()
         End If

      End Sub

      '----------------------------------------------------------------------------------
      Public Sub BuildNcUi101Xml()

         ' The wait cursor is set here and not restored within the build.
         System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

         AddupType = AddupCalculator.BuildPayrollAddup(DateStart2, DateEnd2, False, True)

         Call LoadEmployees()

         Call BuildReportXml()

         ' Here the tax state element is added before the output setup, so under the root it comes
         ' ahead of OutputTypes, unlike the other two classes.
         Call AddTaxStateElement()

         ' Shading is turned off for this form, while data and form offsets stay on.
         Call Me.NC101_BuildReport_OutputSetup(True, True, False)

         Call WriteLayoutXml()
         Call AppendCompanyElement()
         Call AppendSignatoryElement()
         Call AddReportPeriod()
         Call AddEmployeeCounts()
         Call AddUiData()

         'Total data for the report

         Dim XtraNode As Xml.XmlElement = Document.CreateElement("UI_Interest")
         ' Interest, both penalties and the amount due start at zero and are overwritten by
         ' ApplyNcUi101Interest at the end of the build.
         XtraNode.InnerText = ("0.00")
         Document.SelectSingleNode("//UIData").AppendChild(XtraNode)

         XtraNode = Document.CreateElement("UI_PenaltyFiling")
         XtraNode.InnerText = ("0.00")
         Document.SelectSingleNode("//UIData").AppendChild(XtraNode)

         XtraNode = Document.CreateElement("UI_PenaltyPayment")
         XtraNode.InnerText = ("0.00")
         Document.SelectSingleNode("//UIData").AppendChild(XtraNode)

         XtraNode = Document.CreateElement("UI_AmountDue")
         XtraNode.InnerText = ("0.00")
         Document.SelectSingleNode("//UIData").AppendChild(XtraNode)

         Call Me.WriteWageListPages(1)

         ' The page count is read after the wage list pages are written and fails if the node is
         ' missing or not numeric.
         LastPage2 = CInt(Document.SelectSingleNode("//WageList/LastPage").InnerText)

         ' setup some defaults....
         ApplyNcUi101Interest()

      End Sub

      '----------------------------------------------------------------------------------
      Public Sub ApplyNcUi101Interest()
      ' Loads up the interest and penalty defaults from the setup

         Dim Value As Decimal

      ' Calculate Grand Total (taxdue + interest + penalties)
      ' ---------------------------------------------------
         Dim AmountDue As Decimal = CDec(Document.SelectSingleNode("//UIData/UI_TaxDue").InnerText)

      ' 1. set penalty/interest items
         ' Interest 
         Value = CDec(Me.ReadSetting("Interest", "0.00"))
         ' The amount due starts from UI_TaxDue and adds each setting in turn: tax 100.00,
         ' interest 1.00, late filing 2.00 and late payment 3.00 give UI_AmountDue "106.00"; unset
         ' settings default to zero.
         AmountDue = AmountDue + Value
         Document.SelectSingleNode("//UIData/UI_Interest").InnerText = Format(Value, "0.00")

         ' Penalty Filing
         Value = CDec(Me.ReadSetting("Penalty Late Filing", "0.00"))
         AmountDue = AmountDue + Value
         Document.SelectSingleNode("//UIData/UI_PenaltyFiling").InnerText = Format(Value, "0.00")

         ' Penalty Payment
         Value = CDec(Me.ReadSetting("Penalty Late Payment", "0.00"))
         AmountDue = AmountDue + Value
         Document.SelectSingleNode("//UIData/UI_PenaltyPayment").InnerText = Format(Value, "0.00")

         'Enter Total Grand
         Document.SelectSingleNode("//UIData/UI_AmountDue").InnerText = Format(AmountDue, "0.00")
      End Sub


      ''' <summary>
      ''' Writes two output types for this form, plain paper and fill-in of an existing form,
      ''' followed by the three display flags as Boolean text.
      ''' </summary>
      Private Sub NC101_BuildReport_OutputSetup(ByVal InOffsets As Boolean, ByVal InGrid As Boolean, ByVal InShading As Boolean)
         Dim Output As Xml.XmlElement
         Dim xElem As Xml.XmlElement

         ' Define how the output will be presented
         Output = Document.CreateElement("OutputTypes")
         xElem = Document.CreateElement("Output")
         xElem.SetAttribute("Type", "1")
         xElem.SetAttribute("Tabs", "111")
         xElem.SetAttribute("FormsPerPage", "1")
         xElem.InnerText = ("Generate and fill-in the form on plain paper.")
         Output.AppendChild(xElem)

         ' The second type uses Type 2 and Tabs "100", offering data printed onto an already
         ' printed form.
         xElem = Document.CreateElement("Output")
         xElem.SetAttribute("Type", "2")
         xElem.SetAttribute("Tabs", "100")
         xElem.SetAttribute("FormsPerPage", "1")
         xElem.InnerText = ("Fill-in the data on an existing form.")
         Output.AppendChild(xElem)

         Document.DocumentElement.AppendChild(Output)

         'add other output options
         Output = Document.CreateElement("OutputOptions")
         xElem = Document.CreateElement("Show_DataOffsets")
         xElem.InnerText = CStr(InOffsets)
         Output.AppendChild(xElem)

         xElem = Document.CreateElement("Show_FormOffsets")
         xElem.InnerText = CStr(InGrid)
         Output.AppendChild(xElem)

         xElem = Document.CreateElement("Show_Shading")
         xElem.InnerText = CStr(InShading)
         Output.AppendChild(xElem)
         Output.AppendChild(xElem)

         Document.DocumentElement.AppendChild(Output)
      End Sub
   End Class
End Namespace
