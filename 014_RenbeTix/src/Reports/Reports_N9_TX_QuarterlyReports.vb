' Builds three state payroll tax forms as XML documents on top of WageListReportBase: an Arizona
' quarterly tax and wage detail form, a California quarterly wage and withholding form, and a
' California annual reconciliation. Each class follows the same path. The constructor sets
' identity, date rules and form options, and it ties CanChangeLayout to a report permission.
' Execute or Print then either rebuilds through BuildReport when that permission is held or falls
' back to ResetReport, and finally shows, prints or saves the result. BuildReport runs a payroll
' addup, calls the base-class steps in a fixed order and appends form-specific elements. Values
' the user edits in the setup dialog are written by UpdateTotals or UpdateOptions into nodes the
' build created, so the setup handler can refresh them without rebuilding.
Imports System.Xml

Namespace Reports
Class ArizonaUiReport
    Inherits WageListReportBase
    'General class data
    Private Shared strReportName As String = "AZ UC-018/UC-020 Employer Quarterly Tax and Wage Detail Reports"
    ''' <summary>
    ''' The same permission drives both CanChangeLayout in the constructor and the shared
    ''' HasPermission check.
    ''' </summary>
    Private Shared ioPermission As RenbeTix.Support.cEnum.UserPermission = RenbeTix.Support.cEnum.UserPermission.ReportsStateQuarterly
    Private Shared strHelpTopic As String = "RpTX_AZ_UC018"
    'Constructor
    Public Sub New()
        MyBase.New()
        'General Data
        Me.Identifier2 = RenbeTix.Support.cEnum.RpIdentifier.MIVEFEN_NinePass_AZ
        Me.ReportTitle = strReportName
        Me.State2 = "AZ"
        Me.HelpTopic = strHelpTopic
        Me.IsForm = True
        ' Without the permission, Execute and Print skip building and call ResetReport instead.
        Me.CanChangeLayout = AppState.Session.Permissions.Checked(ioPermission)
        Me.AllowableDates2 = RenbeTix.Support.cEnum.RpAllowableDates.PayYear_AllowQuarters
        Me.DefaultDates2 = RenbeTix.Support.cEnum.RpDefaultDates.LastQuarter
        Me.IsFiltered = True
        Me.IsSorted = True
        Me.IsBusy = True
        'Where Data
        Me.FirstPageEmployeeLimit = 5
        Me.OtherPageEmployeeLimit = 19
        Me.IncludeSuffix = True
        Me.IncludeTaxableWages = True
        Me.IncludeExcessWages = False
        Me.IncludeAddress = True
        Me.IsFormLayout = True
        Me.IncludeDateHired = True
        Me.IncludeDateTerminated = True
        Me.ApplyPrinterSettings(True, False, "**", 0)
        ' The body font is forced only while the layout is still the default, so a layout the user
        ' saved keeps its own font.
        If Me.Layout.IsDefault Then
            Me.Layout.BodyFont = New Font("Courier New", 11.7F, FontStyle.Bold)
        End If
    End Sub
    'General functions/methods used by the class
    Public Shared Function GetTitle() As String
        Return strReportName
    End Function
    ''' <summary>
    ''' Shared, so callers can test access before creating the report.
    ''' </summary>
    Public Shared Function HasPermission() As Boolean
        Return AppState.Session.Permissions.Checked(ioPermission)
    End Function
    ''' <summary>
    ''' The report code is the help topic string, not the report identifier.
    ''' </summary>
    Public Shared Function GetReportCode() As String
        Return strHelpTopic
    End Function


    'Initialization routines
    Public Sub ShowSetup()
        ' The setup dialog opens only after the date prompt is confirmed, so it receives the
        ' chosen Period.
        If Me.PromptDates("") = DialogResult.OK Then
            Dim ciCustom_Setup As New RenbeTix.frmRxTX_XX_Setup(Me.Identifier2, Me.MaxRows, Me.Period, "")
            ciCustom_Setup.ShowDialog()
            ciCustom_Setup.Dispose()
        End If
    End Sub
    ''' <summary>
    ''' After setup is confirmed, only UpdateTotals is rerun and the report is not rebuilt. This
    ''' works because UpdateTotals recomputes every derived field from UI_TaxDue and the settings,
    ''' so repeated runs do not accumulate.
    ''' </summary>
    Private Sub Display_ClickSetup() Handles bf_Display.ClickSetup
        Dim ciCustom_Setup As New RenbeTix.frmRxTX_XX_Setup(Me.Identifier2, Me.MaxRows, Me.Period, "")
        If ciCustom_Setup.ShowDialog = DialogResult.OK Then
            Me.UpdateTotals()
            Me.ShowDisplayWindow(False)
        End If
        ciCustom_Setup.Dispose()
    End Sub
    Public Sub Execute()
        ' With the permission, the user picks dates and the report is built fresh. Cancelling the
        ' date prompt pops this form off the session's FormStack instead of showing an empty
        ' window.
        If Me.CanChangeLayout = True Then
            If Me.PromptDates("") = DialogResult.OK Then
                Me.BuildReport()
                Me.ShowDisplayWindow(True)
            Else
                AppState.Session.FormStack.Pop()
            End If
        Else
            Me.ResetReport()
            Me.ShowDisplayWindow(True)
        End If
    End Sub
    ''' <summary>
    ''' The dates, pay year and printer settings are applied only on the permitted path.
    ''' blnExportDirect then chooses between saving and printing.
    ''' </summary>
    Public Sub Print(ByVal dteStart As Date, ByVal dteEnd As Date, ByVal strPayYear As String, ByVal ioSettings As System.Drawing.Printing.PrinterSettings, ByVal blnExportDirect As Boolean)
        If Me.CanChangeLayout = True Then
            Me.SetDatesAndPrinter(dteStart, dteEnd, strPayYear, ioSettings)
            Me.BuildReport()
        Else
            Me.ResetReport()
        End If
        If blnExportDirect = True Then
            Me.SaveReport()
        Else
            Me.PrintReport()
        End If
    End Sub
    Public Sub BuildReport()
        'Set default values
        Windows.Forms.Cursor.Current = Cursors.WaitCursor
        ' AddupType is set before any XML step, and the JobTrainingTax amount below reads from it.
        Me.AddupType = AddupCalculator.BuildPayrollAddup(Me.DateStart2, Me.DateEnd2, False, True)
        Me.LoadEmployees()
        Me.BuildReportXml()
        Me.AddOutputTypes(True, True, True)
        Me.AddTaxStateElement()
        Me.WriteLayoutXml()
        Me.AppendCompanyElement()
        Me.AppendPreparerElement()
        Me.AppendSignatoryElement()
        Me.AddReportPeriod()
        Me.AppendContactElement()
        Me.AddEmployeeCounts()
        Me.AddUiData()
        'UC-020B Form
        Dim intReimbursableNode As Integer = RenbeTix.Deduction.FindIdByAnchor(RenbeTix.Support.cEnum.DedAnchor.ReimbursableEmployer, "AZ")

        Dim relThisLevel As XmlElement
        relThisLevel = Me.Document.CreateElement("JobTrainingTax")
        ' JobTrainingTax is the first element of that name under UIData, so every later
        ' SelectSingleNode on this path returns this amount.
        relThisLevel.InnerText = Format(Me.AddupType.DedData(intReimbursableNode).Amount, "0.00")
        Me.Document.SelectSingleNode("//UIData").AppendChild(relThisLevel)

        'Not really additional but we'll collect these data values here so they are at least handy on the software's part
        relThisLevel = Me.Document.CreateElement("UI_AmountPaid")
        relThisLevel.InnerText = "0.00"
        Me.Document.SelectSingleNode("//UIData").AppendChild(relThisLevel)
        relThisLevel = Me.Document.CreateElement("UI_Credit")
        relThisLevel.InnerText = "0.00"
        Me.Document.SelectSingleNode("//UIData").AppendChild(relThisLevel)
        relThisLevel = Me.Document.CreateElement("UI_PaymentDue")
        relThisLevel.InnerText = "0.00"
        Me.Document.SelectSingleNode("//UIData").AppendChild(relThisLevel)

        'Additional fields for the altered version of the form
        relThisLevel = Me.Document.CreateElement("JobTrainingTax")
        relThisLevel.InnerText = "0.00"
        Me.Document.SelectSingleNode("//UIData").AppendChild(relThisLevel)
        ' UI_Penalty and UI_Interest are also overwritten by UpdateTotals from the saved settings.
        relThisLevel = Me.Document.CreateElement("UI_Penalty")
        relThisLevel.InnerText = "0.00"
        Me.Document.SelectSingleNode("//UIData").AppendChild(relThisLevel)
        relThisLevel = Me.Document.CreateElement("UI_Interest")
        relThisLevel.InnerText = "0.00"
        Me.Document.SelectSingleNode("//UIData").AppendChild(relThisLevel)

        'Build the additional data section
        Dim relFields As XmlElement
        relThisLevel = Me.Document.CreateElement("AdditionalData")
        relFields = Me.Document.CreateElement("Reimbursable")
        ' Each company-level Arizona flag falls back to "0" when the firm value is absent.
        relFields.InnerText = AppState.Company.GetFirmValue("State Additional AZ", "Reimbursable Employer", "0")
        relThisLevel.AppendChild(relFields)
        relFields = Me.Document.CreateElement("MagMedia")
        relFields.InnerText = AppState.Company.GetFirmValue("State Additional AZ", "Mag Media Filer", "0")
        relThisLevel.AppendChild(relFields)

        relFields = Me.Document.CreateElement("Branch")
        relFields.InnerText = AppState.Company.GetFirmValue("State Additional AZ", "Branch Numbers", "0")
        relThisLevel.AppendChild(relFields)

        relFields = Me.Document.CreateElement("JobTraining")
        relFields.InnerText = AppState.Company.GetFirmValue("State Additional AZ", "Job Training Exempt", "0")
        relThisLevel.AppendChild(relFields)
        ' AdditionalData is attached to the document root, not to UIData.
        Me.Document.DocumentElement.AppendChild(relThisLevel)

        'Add the page
        Dim relPage As XmlElement
        ' Page 1 is declared as the primary page before the wage list pages are written.
        relPage = Me.Document.CreateElement("Page")
        relPage.SetAttribute("Number", "1")
        relThisLevel = Me.Document.CreateElement("PageType")
        relThisLevel.InnerText = "Primary"
        relPage.AppendChild(relThisLevel)
        Me.Document.DocumentElement.AppendChild(relPage)

        'Now the wage list
        Me.WriteWageListPages(1)
        ' LastPage is read back from the wage list node, so WriteWageListPages must have created
        ' //WageList/LastPage. Otherwise SelectSingleNode returns Nothing and reading InnerText
        ' throws.
        Me.LastPage2 = CInt(Me.Document.SelectSingleNode("//WageList/LastPage").InnerText)

        'Calc the totals
        Me.UpdateTotals()
    End Sub
    ''' <summary>
    ''' Reads the tax due and adds the saved interest and penalty plus the first JobTrainingTax to
    ''' give UI_PaymentDue. It then subtracts the saved credit to give UI_AmountPaid. For example,
    ''' tax due 100.00, interest 5.00, penalty 10.00 and job training 2.00 give a payment due of
    ''' 117.00; a credit of 20.00 then leaves 97.00.
    ''' </summary>
    Public Sub UpdateTotals()
        'Calc additional fields
        Dim decCalc As Decimal
        Dim decTotal As Decimal
        ' UI_TaxDue is not created in this class, so it must already exist in the document when
        ' this runs.
        decTotal = CDec(Me.Document.SelectSingleNode("//UIData/UI_TaxDue").InnerText)

        'First Interest
        decCalc = CDec(Me.ReadSetting("Interest", "0.00"))
        decTotal += decCalc
        Me.Document.SelectSingleNode("//UIData/UI_Interest").InnerText = Format(decCalc, "0.00")

        'Penalty
        decCalc = CDec(Me.ReadSetting("Penalty", "0.00"))
        decTotal += decCalc
        Me.Document.SelectSingleNode("//UIData/UI_Penalty").InnerText = Format(decCalc, "0.00")

        'Total Due (includes Job Training amounts)
        decTotal += CDec(Me.Document.SelectSingleNode("//UIData/JobTrainingTax").InnerText)
        ' UI_PaymentDue is written before the credit is taken off, so it excludes the credit.
        Me.Document.SelectSingleNode("//UIData/UI_PaymentDue").InnerText = Format(decTotal, "0.00")

        'Credit
        decCalc = CDec(Me.ReadSetting("Credit", "0.00"))
        decTotal -= decCalc
        Me.Document.SelectSingleNode("//UIData/UI_Credit").InnerText = Format(decCalc, "0.00")

        'Subtotal
        Me.Document.SelectSingleNode("//UIData/UI_AmountPaid").InnerText = Format(decTotal, "0.00")
    End Sub
End Class
Class CaliforniaDe6Report
    Inherits WageListReportBase
    'General class data
    Private Shared strReportName As String = "CA DE-6 Quarterly Wage and Withholding Report"
    ''' <summary>
    ''' Uses the same quarterly permission as the Arizona form.
    ''' </summary>
    Private Shared ioPermission As RenbeTix.Support.cEnum.UserPermission = RenbeTix.Support.cEnum.UserPermission.ReportsStateQuarterly
    Private Shared strHelpTopic As String = "RpTX_CA_DE6"
    'Constructor
    Public Sub New()
        MyBase.New()
        'General Data
        Me.Identifier2 = RenbeTix.Support.cEnum.RpIdentifier.MIVEFEN_NinePass_CA
        Me.ReportTitle = strReportName
        Me.State2 = "CA"
        Me.HelpTopic = strHelpTopic
        Me.IsForm = True
        Me.CanChangeLayout = AppState.Session.Permissions.Checked(ioPermission)
        Me.AllowableDates2 = RenbeTix.Support.cEnum.RpAllowableDates.PayYear_AllowQuarters
        Me.DefaultDates2 = RenbeTix.Support.cEnum.RpDefaultDates.LastQuarter
        Me.IsFiltered = True
        Me.IsSorted = True
        Me.IsBusy = True
        'Where Data
        Me.FirstPageEmployeeLimit = 7
        Me.OtherPageEmployeeLimit = 7
        ' Unlike the Arizona form, this form includes withholding amounts and withholding wages in
        ' the wage list.
        Me.IncludeWithholding = True
        Me.IncludeWithholdingWages = True
        Me.IncludeSuffix = True
        Me.IncludeAddress = True
        Me.IncludeDateHired = True
        Me.IncludeDateTerminated = True
        Me.ApplyPrinterSettings(True, False, "**", 0)
    End Sub
    'General functions/methods used by the class
    Public Shared Function GetTitle() As String
        Return strReportName
    End Function
    Public Shared Function HasPermission() As Boolean
        Return AppState.Session.Permissions.Checked(ioPermission)
    End Function
    Public Shared Function GetReportCode() As String
        Return strHelpTopic
    End Function


    'Initialization routines
    Public Sub ShowSetup()
        If Me.PromptDates("") = DialogResult.OK Then
            Dim ciCustom_Setup As New RenbeTix.frmRxTX_XX_Setup(Me.Identifier2, Me.MaxRows, Me.Period, "")
            ciCustom_Setup.ShowDialog()
            ciCustom_Setup.Dispose()
        End If
    End Sub
    Private Sub Display_ClickSetup() Handles bf_Display.ClickSetup
        Dim ciCustom_Setup As New RenbeTix.frmRxTX_XX_Setup(Me.Identifier2, Me.MaxRows, Me.Period, "")
        If ciCustom_Setup.ShowDialog = DialogResult.OK Then
            ' The setup handler refreshes only the Options values, since this form computes no
            ' setup-driven totals.
            Me.UpdateOptions()
            Me.ShowDisplayWindow(False)
        End If
        ciCustom_Setup.Dispose()
    End Sub
    Public Sub Execute()
        If Me.CanChangeLayout = True Then
            If Me.PromptDates("") = DialogResult.OK Then
                Me.BuildReport()
                Me.ShowDisplayWindow(True)
            Else
                AppState.Session.FormStack.Pop()
            End If
        Else
            Me.ResetReport()
            Me.ShowDisplayWindow(True)
        End If
    End Sub
    Public Sub Print(ByVal dteStart As Date, ByVal dteEnd As Date, ByVal strPayYear As String, ByVal ioSettings As System.Drawing.Printing.PrinterSettings, ByVal blnExportDirect As Boolean)
        If Me.CanChangeLayout = True Then
            Me.SetDatesAndPrinter(dteStart, dteEnd, strPayYear, ioSettings)
            Me.BuildReport()
        Else
            Me.ResetReport()
        End If
        If blnExportDirect = True Then
            Me.SaveReport()
        Else
            Me.PrintReport()
        End If
    End Sub
    Public Sub BuildReport()
        'Get Info
        Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Me.AddupType = AddupCalculator.BuildPayrollAddup(Me.DateStart2, Me.DateEnd2, False, True)
        Me.LoadEmployees()
        Me.BuildReportXml()
        Me.AddTaxStateElement()
        Me.WriteLayoutXml()
        Me.AddOutputTypes(True, True, False)
        Me.AppendCompanyElement()
        Me.AppendPreparerElement()
        Me.AddReportPeriod()
        Me.AddEmployeeCounts()
        Me.AddUiData()

        'Due Date Adjustment
        Dim dteDueDate As Date
        ' The due date is one day after the period end, so a period ending on a month's last day
        ' falls due on the next month's first day. It overwrites the DateDue that AddReportPeriod
        ' left.
        dteDueDate = CDate(Me.Document.SelectSingleNode("//ReportPeriod/DateEnd").InnerText).AddDays(1)
        Me.Document.SelectSingleNode("//ReportPeriod/DateDue").InnerText = Format(dteDueDate, "yyyy-MM-dd")

        'New Fields
        Dim relThisLevel As XmlElement
        ' Options children are created empty here and filled by UpdateOptions. This lets the setup
        ' handler refresh them without a rebuild.
        relThisLevel = Me.Document.CreateElement("Options")
        Dim relFields As XmlElement
        relFields = Me.Document.CreateElement("ExemptReligious")
        relThisLevel.AppendChild(relFields)
        relFields = Me.Document.CreateElement("ExemptStockHolder")
        relThisLevel.AppendChild(relFields)
        relFields = Me.Document.CreateElement("ExemptSickPay")
        relThisLevel.AppendChild(relFields)
        relFields = Me.Document.CreateElement("VoluntaryDI")
        relThisLevel.AppendChild(relFields)
        relFields = Me.Document.CreateElement("NoPayroll")
        relThisLevel.AppendChild(relFields)
        relFields = Me.Document.CreateElement("Final")
        relThisLevel.AppendChild(relFields)
        relFields = Me.Document.CreateElement("FinalDate")
        relThisLevel.AppendChild(relFields)
        Me.Document.DocumentElement.AppendChild(relThisLevel)

        'Now the wage list
        Me.WriteWageListPages(1)
        ' As in the Arizona form, LastPage comes from the node written by WriteWageListPages.
        Me.LastPage2 = CInt(Me.Document.SelectSingleNode("//WageList/LastPage").InnerText)

        Me.UpdateOptions()
    End Sub
    Public Sub UpdateOptions()
        ' Each option falls back to "0" when no setting is stored. FinalDate falls back to a fixed
        ' date literal instead.
        Me.Document.SelectSingleNode("//Options/ExemptReligious").InnerText = Me.ReadSetting("Exemption: Religious", "0")
        Me.Document.SelectSingleNode("//Options/ExemptStockHolder").InnerText = Me.ReadSetting("Exemption: Stock Holder", "0")
        Me.Document.SelectSingleNode("//Options/ExemptSickPay").InnerText = Me.ReadSetting("Exemption: Sick Pay", "0")
        Me.Document.SelectSingleNode("//Options/VoluntaryDI").InnerText = Me.ReadSetting("Voluntary DI", "0")
        Me.Document.SelectSingleNode("//Options/NoPayroll").InnerText = Me.ReadSetting("No Payroll", "0")
        Me.Document.SelectSingleNode("//Options/Final").InnerText = Me.ReadSetting("Final", "0")
        Me.Document.SelectSingleNode("//Options/FinalDate").InnerText = Me.ReadSetting("Final Date", #1/1/1753#)
    End Sub
End Class
Class CaliforniaDe7Report
    Inherits WageListReportBase
    'General class data
    Private Shared strReportName As String = "CA DE-7 Annual Reconciliation Statement"
    ''' <summary>
    ''' The annual form is gated by the annual state-report permission, not the quarterly one.
    ''' </summary>
    Private Shared ioPermission As RenbeTix.Support.cEnum.UserPermission = RenbeTix.Support.cEnum.UserPermission.ReportsStateAnnual
    Private Shared strHelpTopic As String = "RpTX_CA_DE7"
    'Constructor
    Public Sub New()
        MyBase.New()
        Me.Identifier2 = RenbeTix.Support.cEnum.RpIdentifier.CA_DE7
        Me.ReportTitle = strReportName
        Me.State2 = "CA"
        Me.HelpTopic = strHelpTopic
        Me.IsForm = True
        Me.CanChangeLayout = AppState.Session.Permissions.Checked(ioPermission)
        ' The period runs from the start of quarter index 0 to the end of quarter index 3. These
        ' are the same four quarters the loop in BuildReport walks.
        Me.DateStart2 = RenbeTix.Support.cGen.FirstDateOfQuarter(0)
        Me.DateEnd2 = RenbeTix.Support.cGen.LastDateOfQuarter(3)
        Me.ApplyPrinterSettings(True, False, "**", 0)
    End Sub
    'General functions/methods used by the class
    Public Shared Function GetTitle() As String
        Return strReportName
    End Function
    Public Shared Function HasPermission() As Boolean
        Return AppState.Session.Permissions.Checked(ioPermission)
    End Function
    Public Shared Function GetReportCode() As String
        Return strHelpTopic
    End Function
    'Initialization routines
    Public Sub ShowSetup()
        ' A fixed row count of 5 is passed here, where the quarterly forms pass MaxRows. There is
        ' no date prompt before it.
        Dim ciCustom_Setup As New RenbeTix.frmRxTX_XX_Setup(Me.Identifier2, 5, Me.Period, "")
        ciCustom_Setup.ShowDialog()
        ciCustom_Setup.Dispose()
    End Sub
    Private Sub Display_ClickSetup() Handles bf_Display.ClickSetup
        Dim ciCustom_Setup As New RenbeTix.frmRxTX_XX_Setup(Me.Identifier2, 5, Me.Period, "")
        If ciCustom_Setup.ShowDialog = DialogResult.OK Then
            Me.UpdateOptions()
            Me.ShowDisplayWindow(False)
        End If
        ciCustom_Setup.Dispose()
    End Sub
    ''' <summary>
    ''' No dates are prompted, because the period was fixed in the constructor.
    ''' </summary>
    Public Sub Execute()
        If Me.CanChangeLayout = True Then
            Me.BuildReport()
            Me.ShowDisplayWindow(True)
        Else
            Me.ResetReport()
            Me.ShowDisplayWindow(True)
        End If
    End Sub
    ''' <summary>
    ''' Dates come from the instance, and the pay year is taken as the year of DateStart2.
    ''' </summary>
    Public Sub Print(ByVal ioSettings As System.Drawing.Printing.PrinterSettings, ByVal blnExportDirect As Boolean)
        If Me.CanChangeLayout = True Then
            Me.SetDatesAndPrinter(Me.DateStart2, Me.DateEnd2, Me.DateStart2.Year.ToString, ioSettings)
            Me.BuildReport()
        Else
            Me.ResetReport()
        End If
        If blnExportDirect = True Then
            Me.SaveReport()
        Else
            Me.PrintReport()
        End If
    End Sub
    ''' <summary>
    ''' Totals are collected quarter by quarter through four addups, and rates are taken from the
    ''' first quarter only. The tax amounts, deposits and balance are derived from those, and the
    ''' results go into a single-page Data section with no wage list.
    ''' </summary>
    Public Sub BuildReport()
        'Get Info
        Dim cmdGetDepos As OleDb.OleDbCommand
        Dim decTotal As Decimal
        Dim decDepos As Decimal
        Dim decUIWages As Decimal
        Dim decUIRate As Decimal
        Dim decUIWagebase As Decimal
        Dim decUITaxableWgs As Decimal
        Dim decUIAmt As Decimal
        Dim decETTRate As Decimal
        Dim decETTAmt As Decimal
        Dim decSDIRate As Decimal
        Dim decSDITaxableWgs As Decimal
        Dim decSDIAmt As Decimal
        Dim decSDIWagebase As Decimal
        Dim decSbtTotal As Decimal
        Dim decDueTotal As Decimal
        ' These hold deduction ids used to index DedData. The three PIT ids are state withholding,
        ' SDI withholding and the ERTC withholding anchors, and all three are summed into
        ' decTotal.
        Dim intUINode As Integer
        Dim intETTNode As Integer
        Dim intSDINode As Integer
        Dim intPITNode1 As Integer
        Dim intPITNode2 As Integer
        Dim intPITNode3 As Integer
        'Define common vars that will be used for each quarter
        Dim dteDueDate As Date
        Dim dteQStart As Date
        Dim dteQEnd As Date
        Dim ioTotals As AddupCalculator.PyAddupType

        'Define the node values
        intUINode = RenbeTix.Deduction.FindIdByAnchor(RenbeTix.Support.cEnum.DedAnchor.SUITax, "CA")
        intETTNode = RenbeTix.Deduction.FindIdByAnchor(RenbeTix.Support.cEnum.DedAnchor.ETTTax, "CA")
        intSDINode = RenbeTix.Deduction.FindIdByAnchor(RenbeTix.Support.cEnum.DedAnchor.SDITax, "CA")
        intPITNode1 = RenbeTix.Deduction.FindIdByAnchor(RenbeTix.Support.cEnum.DedAnchor.PITWH, "CA")
        intPITNode2 = RenbeTix.Deduction.FindIdByAnchor(RenbeTix.Support.cEnum.DedAnchor.SDIWH, "CA")
        intPITNode3 = RenbeTix.Deduction.FindIdByAnchor(RenbeTix.Support.cEnum.DedAnchor.ERTCWH, "CA")

        'Make the calcs
        For intQNum As Integer = 0 To 3
            dteQStart = RenbeTix.Support.cGen.FirstDateOfQuarter(intQNum)
            dteQEnd = RenbeTix.Support.cGen.LastDateOfQuarter(intQNum)

            'Run the addup
            ioTotals = AddupCalculator.BuildPayrollAddup(dteQStart, dteQEnd, False, True)

            'Summ Data
            decUIWages = decUIWages + ioTotals.DedData(intUINode).Subject
            decUITaxableWgs = decUITaxableWgs + ioTotals.DedData(intUINode).Pot
            decSDITaxableWgs = decSDITaxableWgs + ioTotals.DedData(intSDINode).Pot
            decTotal = decTotal + ioTotals.DedData(intPITNode1).Amount
            decTotal = decTotal + ioTotals.DedData(intPITNode2).Amount
            decTotal = decTotal + ioTotals.DedData(intPITNode3).Amount

            'Grab the UI Rate (first quarter rate)
            If intQNum = 0 Then
                decUIRate = ioTotals.DedData(intUINode).Rate
                ' Rates smaller than 0.000001 in magnitude are treated as zero so that tiny
                ' residues print as 0.00%.
                If Math.Abs(decUIRate) < 0.000001D Then decUIRate = 0
                decUIWagebase = ioTotals.DedData(intUINode).Wagebase

                'Also grab the ETT Information for the first quarter
                decETTRate = ioTotals.DedData(intETTNode).Rate
                If Math.Abs(decETTRate) < 0.000001D Then decETTRate = 0

                'Grab the SDI Info
                decSDIRate = ioTotals.DedData(intSDINode).Rate
                If Math.Abs(decSDIRate) < 0.000001D Then decSDIRate = 0
                decSDIWagebase = ioTotals.DedData(intSDINode).Wagebase
            End If
        Next

        'Totals for the other fields
        decUIAmt = RenbeTix.Support.cGen.Round(decUIRate / 100 * decUITaxableWgs, RenbeTix.Support.cEnum.Round.RoundHundredth)
        decETTAmt = RenbeTix.Support.cGen.Round(decETTRate / 100 * decUITaxableWgs, RenbeTix.Support.cEnum.Round.RoundHundredth)
        decSDIAmt = RenbeTix.Support.cGen.Round(decSDIRate / 100 * decSDITaxableWgs, RenbeTix.Support.cEnum.Round.RoundHundredth)
        ' The subtotal is the three employer taxes plus all withholding collected during the year.
        decSbtTotal = decUIAmt + decETTAmt + decSDIAmt + decTotal

        'Run the deposit total
        cmdGetDepos = New OleDb.OleDbCommand
        cmdGetDepos.Connection = AppState.Company.Connection
        ' The query sums the applied amounts of approved payments tied to California quarterly
        ' deposits.
        cmdGetDepos.CommandText = "SELECT SUM(ApplyAmount) AS Amount FROM aCoDpo INNER JOIN aPmt ON aCoDpo.Id = aPmt.IdCoDpo WHERE aCoDpo.Anchor = " & RenbeTix.Support.cEnum.DepAnchor.Quarterly & " AND TaxState = 'CA' AND aPmt.Status = " & RenbeTix.Support.cEnum.PaymentStatus.Approved
        ' SUM over no matching rows returns DBNull, which is not numeric, so deposits fall back to
        ' 0. The scalar query runs a second time to read the value.
        If IsNumeric(cmdGetDepos.ExecuteScalar) Then
            decDepos = CDec(cmdGetDepos.ExecuteScalar)
        Else
            decDepos = 0
        End If

        'Totals
        decDueTotal = decSbtTotal - decDepos

        'Build the report data
        Me.BuildReportXml()
        Me.AddTaxStateElement()
        Me.WriteLayoutXml()
        Me.AddOutputTypes(True, True, False)
        Me.AppendCompanyElement()
        Me.AppendPreparerElement()
        Me.AddReportPeriod()

        'Due Date Adjustment
        dteDueDate = CDate(Me.Document.SelectSingleNode("//ReportPeriod/DateEnd").InnerText).AddDays(1)
        Me.Document.SelectSingleNode("//ReportPeriod/DateDue").InnerText = Format(dteDueDate, "yyyy-MM-dd")

        'New Fields
        Dim relThisLevel As XmlElement
        ' Only three options exist on this form. They are filled by UpdateOptions after the Data
        ' section is attached.
        relThisLevel = Me.Document.CreateElement("Options")
        Dim relFields As XmlElement
        relFields = Me.Document.CreateElement("NoPayroll")
        relThisLevel.AppendChild(relFields)
        relFields = Me.Document.CreateElement("Final")
        relThisLevel.AppendChild(relFields)
        relFields = Me.Document.CreateElement("FinalDate")
        relThisLevel.AppendChild(relFields)
        Me.Document.DocumentElement.AppendChild(relThisLevel)

        'Data
        relThisLevel = Me.Document.CreateElement("Data")
        relFields = Me.Document.CreateElement("UISubjectWages")
        ' Money fields use thousands separators. Unlike the Arizona UIData values, nothing here is
        ' parsed back later.
        relFields.InnerText = Format(decUIWages, "#,##0.00")
        relThisLevel.AppendChild(relFields)
        relFields = Me.Document.CreateElement("UIWagebase")
        ' Wage bases are shown as whole numbers without cents.
        relFields.InnerText = Format(decUIWagebase, "#,##0")
        relThisLevel.AppendChild(relFields)
        relFields = Me.Document.CreateElement("UIRate")
        ' The backslash makes % a literal sign, so the rate is not multiplied by 100. It prints
        ' with 2 to 6 decimals, so 3.4 shows as "3.40%" and 1.234567 as "1.234567%".
        relFields.InnerText = Format(decUIRate, "#0.00####\%")
        relThisLevel.AppendChild(relFields)
        relFields = Me.Document.CreateElement("UITaxableWages")
        relFields.InnerText = Format(decUITaxableWgs, "#,##0.00")
        relThisLevel.AppendChild(relFields)
        relFields = Me.Document.CreateElement("UIAmount")
        relFields.InnerText = Format(decUIAmt, "#,##0.00")
        relThisLevel.AppendChild(relFields)
        relFields = Me.Document.CreateElement("ETTRate")
        relFields.InnerText = Format(decETTRate, "#0.00####\%")
        relThisLevel.AppendChild(relFields)
        relFields = Me.Document.CreateElement("ETTAmount")
        relFields.InnerText = Format(decETTAmt, "#,##0.00")
        relThisLevel.AppendChild(relFields)
        relFields = Me.Document.CreateElement("SDITaxableWages")
        relFields.InnerText = Format(decSDITaxableWgs, "#,##0.00")
        relThisLevel.AppendChild(relFields)
        relFields = Me.Document.CreateElement("SDIWagebase")
        relFields.InnerText = Format(decSDIWagebase, "#,##0")
        relThisLevel.AppendChild(relFields)
        relFields = Me.Document.CreateElement("SDIRate")
        relFields.InnerText = Format(decSDIRate, "#0.00####\%")
        relThisLevel.AppendChild(relFields)
        relFields = Me.Document.CreateElement("SDIAmount")
        relFields.InnerText = Format(decSDIAmt, "#,##0.00")
        relThisLevel.AppendChild(relFields)
        relFields = Me.Document.CreateElement("PITAmount")
        relFields.InnerText = Format(decTotal, "#,##0.00")
        relThisLevel.AppendChild(relFields)
        relFields = Me.Document.CreateElement("SubTotal")
        relFields.InnerText = Format(decSbtTotal, "#,##0.00")
        relThisLevel.AppendChild(relFields)
        relFields = Me.Document.CreateElement("Deposits")
        relFields.InnerText = Format(decDepos, "#,##0.00")
        relThisLevel.AppendChild(relFields)
        relFields = Me.Document.CreateElement("TotalDue")
        relFields.InnerText = Format(decDueTotal, "#,##0.00")
        relThisLevel.AppendChild(relFields)

        'Add this element to the report
        Me.Document.DocumentElement.AppendChild(relThisLevel)

        ' The form has one page, so LastPage2 is set directly instead of being read from a wage
        ' list node.
        Me.LastPage2 = 1
        Me.UpdateOptions()
    End Sub
    Public Sub UpdateOptions()
        'New Fields
        Me.Document.SelectSingleNode("//Options/NoPayroll").InnerText = Me.ReadSetting("No Payroll", "0")
        Me.Document.SelectSingleNode("//Options/Final").InnerText = Me.ReadSetting("Final", "0")
        Me.Document.SelectSingleNode("//Options/FinalDate").InnerText = Me.ReadSetting("Final Date", #1/1/1753#)
    End Sub
End Class
End Namespace
