' Builds the XML document behind the Texas C-3/4 quarterly wage report and drives how it is set
' up, shown, printed or saved. The constructor configures the shared base-report state. Run
' (interactive) or RunWithOptions (non-interactive) checks the layout permission, then calls
' BuildXmlOutput. BuildXmlOutput gathers the payroll addup and employees, then appends output
' types, company data, unemployment-tax figures, address extras and wage-list pages to Document.
' UpdateTotals must run after that build because it overwrites nodes the build created; it runs at
' the end of the build and again whenever the setup dialog closes with OK.
Imports RenbeTix
Imports RenbeTix.Support

Namespace Reports
Friend Class TxC3Report
    Inherits WageListReportBase

#Region "Class identification variables"
    Private Shared Name As String = "TX Form C-3/4 Employer's Quarterly Report"
    ''' <summary>
    ''' This one permission drives both CanChangeLayout in the constructor and the shared
    ''' HasPermission check.
    ''' </summary>
    Private Shared UserPermissionSetting As cEnum.UserPermission = cEnum.UserPermission.FormIS_on_Magtek
    ''' <summary>
    ''' Serves as both the help topic and the value returned by GetReportName.
    ''' </summary>
    Private Shared ExportName As String = "RpTX_TX_C3"
#End Region

    Public Sub New()

        ' Initialize group level variables
        Identifier2 = cEnum.RpIdentifier.TX_C3_Employers_QuarterlyW3_Report
        ReportTitle = TxC3Report.Name
        State2 = "TX"
        HelpTopic = TxC3Report.ExportName
        IsForm = True
        FormAsWorksheet = True
        AllowFormOffsets = False
        ' Evaluated once, at construction; Run and RunWithOptions treat it as the gate for
        ' building the report at all.
        CanChangeLayout = AppState.Session.Permissions.Checked(TxC3Report.UserPermissionSetting)
        AllowableDates2 = cEnum.RpAllowableDates.DEU_FullCalendarQuarters_12mos
        DefaultDates2 = cEnum.RpDefaultDates.DEU_CurrentCalendarQuarter

        ' Initialize needed Rp* class properties
        IsFiltered = True
        IsSorted = True
        IsBusy = True
        ' Five employees fit on page one, 23 on later pages; BuildXmlOutput raises the first-page
        ' limit to 23 whenever more than five employees are loaded, and the raised value stays on
        ' this instance.
        FirstPageEmployeeLimit = 5
        OtherPageEmployeeLimit = 23

        ' Initialize custom report properties
        IncludeMonthlyEmployment = True
        IncludeTaxableWages = True
        IncludeWeeks = True
        Me.IncludeExcessWages = True

        IncludeHours = True
        Me.IncludeDateHired = True
        Me.IncludeDateTerminated = True

        ' Load values, if a previous setup has been run
        ApplyPrinterSettings(True, False, "**", 0)

        ' Set default font to Courier
        If (Layout.IsDefault) Then
            ' Applied only while the layout is still the default, so a font the user saved earlier
            ' is kept.
            Layout.BodyFont = New Font("Courier New", 10, FontStyle.Regular)
        End If
    End Sub

    Public Shared Function GetReportTitle() As String
        Return TxC3Report.Name
    End Function

    ''' <summary>
    ''' Shared so callers can check access before creating an instance.
    ''' </summary>
    Public Shared Function HasPermission() As Boolean
        Return AppState.Session.Permissions.Checked(TxC3Report.UserPermissionSetting)
    End Function

    Public Shared Function GetReportName() As String
        Return TxC3Report.ExportName
    End Function

    ''' <summary>
    ''' Shows the date prompt and then the setup form, but neither rebuilds the XML nor recomputes
    ''' totals.
    ''' </summary>
    Public Sub ShowSetupDialog()
        Dim rsSetup As DialogResult

        ' Create New setup object, and display in given location.
        rsSetup = PromptDates("") '<--- New setup open

        ' Only create/display report if user clicks on 'Ok'
        If rsSetup = Windows.Forms.DialogResult.OK Then
            Dim fsSetup As New frmRxTX_XX_Setup(Identifier2, MaxRows, Period, "")
            fsSetup.ShowDialog()
            fsSetup.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' The setup form only changes user-entered values, so on OK the existing document is
    ''' re-totalled in place rather than rebuilt from payroll data.
    ''' </summary>
    Private Sub OnClickSetup() Handles bf_Display.ClickSetup
        Dim fsSetup As New frmRxTX_XX_Setup(Identifier2, MaxRows, Period, "")

        If fsSetup.ShowDialog() = Windows.Forms.DialogResult.OK Then
            UpdateTotals()

            ShowDisplayWindow(False)
        End If
        fsSetup.Dispose()
    End Sub

    Public Sub Run()

        ' If they don't have permission to run this module - don't let them.
        If Not CanChangeLayout Then
            ' Without permission the report is reset and the display window still opens, but no
            ' XML is built.
            ResetReport()
            ShowDisplayWindow(True)
            Exit Sub
        End If

        ' Create New setup object, and display in given location.
        Dim rsSetup As DialogResult = PromptDates("") '<--- New setup open

        ' Only create/display report if user clicks on 'Ok'
        If rsSetup = Windows.Forms.DialogResult.OK Then

            ' Create the reports content in the xml file
            '<--- New setup close ---------------------------------------------
            Me.BuildXmlOutput()

            ' Report needs to be created/displayed
            ShowDisplayWindow(True)
        Else
            ' On cancel the form pushed for this report is removed from the session stack.
            AppState.Session.FormStack.Pop()
        End If
    End Sub

    ''' <summary>
    ''' Non-interactive path that takes dates, group and printer directly instead of prompting.
    ''' </summary>
    Public Sub RunWithOptions( _
     ByVal DateRangeStart As Date, _
     ByVal DateRangeEnd As Date, _
     ByVal GroupName As String, _
     ByVal Printer As System.Drawing.Printing.PrinterSettings, _
     ByVal GoDirectToPreview As Boolean)

        If Not CanChangeLayout Then
            ResetReport()
        Else
            ' Load values, if a previous setup has been run
            SetDatesAndPrinter(DateRangeStart, DateRangeEnd, GroupName, Printer)
            ' Create the reports content in the xml file  
            Me.BuildXmlOutput()
        End If

        ' Runs even when permission is lacking, so the reset report is still saved or printed.
        If GoDirectToPreview Then
            SaveReport()
        Else
            PrintReport()
        End If

    End Sub

    Public Sub BuildXmlOutput()

        ' The wait cursor is set here and is not restored inside this method.
        Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        ' Get ALL the wages and deduction information
        AddupType = AddupCalculator.BuildPayrollAddup(DateStart2, DateEnd2, False, True)

        ' this figures out all the dates needed for this report
        LoadEmployees()

        ' Must come before the appends below, which all hang off Document.DocumentElement.
        BuildReportXml()

        Dim UtilityOutputTypes As System.Xml.XmlElement ' <<-Contains groups of OutputType(s)
        Dim OutputType As System.Xml.XmlElement         ' <<-Contains information about output types
        Dim OutputOptions As System.Xml.XmlElement      ' <<- Contains information about Gutter, shading, ..
        Dim PageTypes As System.Xml.XmlElement
        Dim PageType As System.Xml.XmlElement

        ' OutputTypes
        UtilityOutputTypes = Document.CreateElement("OutputTypes")
        ' Three output modes are offered: plain-paper worksheet, blank form and preaddressed form;
        ' only the worksheet mode carries Tabs "111".
        OutputType = Document.CreateElement("Output")
        OutputType.SetAttribute("Type", "1")                '<--- define attributes
        OutputType.SetAttribute("Tabs", "111")                '<--- define attributes
        OutputType.SetAttribute("FormsPerPage", "1")
        OutputType.InnerText = "Print the report as a worksheet on plain-paper"
        UtilityOutputTypes.AppendChild(OutputType)
        OutputType = Document.CreateElement("Output")
        OutputType.SetAttribute("Type", "2")                '<--- define attributes
        OutputType.SetAttribute("Tabs", "100")                '<--- define attributes
        OutputType.SetAttribute("FormsPerPage", "1")
        OutputType.InnerText = "Fill-in the data on an existing blank form"
        UtilityOutputTypes.AppendChild(OutputType)
        OutputType = Document.CreateElement("Output")
        OutputType.SetAttribute("Type", "3")                '<--- define attributes
        OutputType.SetAttribute("Tabs", "100")                '<--- define attributes
        OutputType.SetAttribute("FormsPerPage", "1")
        OutputType.InnerText = "Fill-in the data on an existing preaddressed form"
        UtilityOutputTypes.AppendChild(OutputType)
        Document.DocumentElement.AppendChild(UtilityOutputTypes) '<--- adds <outputtypes>...</outputtypes>

        UtilityOutputTypes = Document.CreateElement("OutputOptions")
        OutputOptions = Document.CreateElement("Show_DataOffsets")
        ' Convert.ToString on a Boolean writes "True" or "False".
        OutputOptions.InnerText = System.Convert.ToString(True)
        UtilityOutputTypes.AppendChild(OutputOptions)   '<--- adds <Show_DataOffsets></Show_DataOffsets>
        OutputOptions = Document.CreateElement("Show_FormOffsets")
        OutputOptions.InnerText = System.Convert.ToString(False)
        UtilityOutputTypes.AppendChild(OutputOptions)   '<--- adds <Show_FormOffsets></Show_FormOffsets>
        OutputOptions = Document.CreateElement("Show_Shading")
        OutputOptions.InnerText = System.Convert.ToString(False)
        UtilityOutputTypes.AppendChild(OutputOptions)   '<--- adds <Show_Shading></Show_Shading>
        ' Appending a node that is already a child moves it to the end, so the document still
        ' holds a single Show_Shading element.
        UtilityOutputTypes.AppendChild(OutputOptions)   '<--- Line duplicated from vb6 code.

        Document.DocumentElement.AppendChild(UtilityOutputTypes)

        AddTaxStateElement()

        WriteLayoutXml()
        AppendCompanyElement()
        AppendPreparerElement()
        AppendSignatoryElement()
        AddReportPeriod()

        ' These elements are specific to this report
        AddEmployeeCounts()

        ' Creates the UIData node with UI_Rate and UI_TaxDue, which the rate and tax-due steps
        ' below read.
        AddUiData()

        ' Figures out the e_ids for both employer and employee paid UI tax deduction
        Dim EmpPaidUI As Integer = Deduction.FindIdByAnchor((cEnum.DedAnchor.UITax), "TX")
        Dim UIAdminFund As Integer = Deduction.FindIdByAnchor((cEnum.DedAnchor.UIAdminFund), "TX")

        '<--- Optional stuff below
        Dim OtherRate As Decimal
        Dim OtherPaidUI As Decimal
        Dim ETARate As Decimal
        Dim TotalRate As Decimal
        Dim TotalDue As Decimal

        ' The total rate is the base UI rate plus the admin-fund rate plus the EmpPaidUI rate. For
        ' example, 0.027 + 0.001 + 0.001 gives a UI_TotalRate of "0.029".
        OtherRate = CDec(Document.SelectSingleNode("//UIData/UI_Rate").InnerText)
        OutputOptions = Document.CreateElement("UI_OARate")
        OtherRate = OtherRate + AddupType.DedData(UIAdminFund).Rate
        ' UI_OARate shows only the admin-fund rate, not the running sum held in OtherRate.
        OutputOptions.InnerText = Format((AddupType.DedData(UIAdminFund).Rate), "0.00####")
        OtherPaidUI = AddupType.DedData(UIAdminFund).Amount
        Document.SelectSingleNode("//UIData").AppendChild(OutputOptions)

        OutputOptions = Document.CreateElement("UI_ETARate")
        TotalRate = OtherRate + AddupType.DedData(EmpPaidUI).Rate
        OutputOptions.InnerText = Format((AddupType.DedData(EmpPaidUI).Rate), "0.00####")
        ETARate = AddupType.DedData(EmpPaidUI).Amount
        Document.SelectSingleNode("//UIData").AppendChild(OutputOptions)

        OutputOptions = Document.CreateElement("UI_TotalRate")
        OutputOptions.InnerText = Format((TotalRate), "0.00####")
        Document.SelectSingleNode("//UIData").AppendChild(OutputOptions)

        TotalDue = CDec(Document.SelectSingleNode("//UIData/UI_TaxDue").InnerText)
        ' For example, a base tax of 500.00 plus an EmpPaidUI amount of 20.00 and an admin-fund
        ' amount of 10.00 rewrites UI_TaxDue as "530.00". This happens once per build, so
        ' UpdateTotals starts from the combined figure.
        TotalDue = TotalDue + ETARate + OtherPaidUI
        Document.SelectSingleNode("//UIData/UI_TaxDue").InnerText = Format((TotalDue), "0.00")

        ' These four zero placeholders exist so that UpdateTotals has nodes to overwrite.
        OutputOptions = Document.CreateElement("UI_Interest")
        OutputOptions.InnerText = "0.00"
        Document.SelectSingleNode("//UIData").AppendChild(OutputOptions)

        OutputOptions = Document.CreateElement("UI_Penalty")
        OutputOptions.InnerText = "0.00"
        Document.SelectSingleNode("//UIData").AppendChild(OutputOptions)

        OutputOptions = Document.CreateElement("UI_Balance")
        OutputOptions.InnerText = "0.00"
        Document.SelectSingleNode("//UIData").AppendChild(OutputOptions)

        OutputOptions = Document.CreateElement("UI_TotalAmountDue")
        OutputOptions.InnerText = "0.00"
        Document.SelectSingleNode("//UIData").AppendChild(OutputOptions)

        ' Adds Additional information need on company address block
        UtilityOutputTypes = Document.CreateElement("AdditionalData")
        OutputOptions = Document.CreateElement("CountyCode")
        ' Each company setting falls back to an empty string when it is missing.
        OutputOptions.InnerText = AppState.Company.GetSetting("State Additional TX", "County Code", "")
        UtilityOutputTypes.AppendChild(OutputOptions)
        OutputOptions = Document.CreateElement("NAICSCode")
        OutputOptions.InnerText = AppState.Company.GetSetting("State Additional TX", "NAICS Code", "")
        UtilityOutputTypes.AppendChild(OutputOptions)
        OutputOptions = Document.CreateElement("MostEmployees")
        OutputOptions.InnerText = AppState.Company.GetSetting("State Additional TX", "Most Employees", "")
        UtilityOutputTypes.AppendChild(OutputOptions)
        OutputOptions = Document.CreateElement("ContactPhone")
        OutputOptions.InnerText = AppState.Company.GetSetting("Contact", "Telephone", "")
        UtilityOutputTypes.AppendChild(OutputOptions)
        OutputOptions = Document.CreateElement("OutsideCounty")
        ' OutsideCounty and OtherState are placeholders that UpdateTotals replaces with the stored
        ' setup values.
        OutputOptions.InnerText = "0"
        UtilityOutputTypes.AppendChild(OutputOptions)
        OutputOptions = Document.CreateElement("OtherState")
        OutputOptions.InnerText = "False"
        UtilityOutputTypes.AppendChild(OutputOptions)
        Document.DocumentElement.AppendChild(UtilityOutputTypes)

        PageTypes = Document.CreateElement("Page")
        PageTypes.SetAttribute("Number", "1")
        PageType = Document.CreateElement("PageType")
        PageType.InnerText = "Primary"
        PageTypes.AppendChild(PageType)
        Document.DocumentElement.AppendChild(PageTypes)

        ' Five or fewer employees fit on the single first page. Otherwise two page types are
        ' written, and the last page number is read back from the WageList node that
        ' WriteWageListPages produced.
        If _employees.Count <= 5 Then
            WriteWageListPages(1)
            LastPage2 = 1
        Else
            FirstPageEmployeeLimit = 23
            WriteWageListPages(2)
            LastPage2 = CInt(Document.SelectSingleNode("//WageList/LastPage").InnerText)
        End If

        ' Runs last so stored interest, penalty and balance values are applied to the freshly
        ' built figures.
        UpdateTotals()

    End Sub

    ''' <summary>
    ''' Every node it touches must already exist. Called before BuildXmlOutput, SelectSingleNode
    ''' returns Nothing and the InnerText access throws.
    ''' </summary>
    Public Sub UpdateTotals()
        Dim AnsiReturn As String = ""
        Dim Tax As Decimal
        Dim Interest As Decimal
        Dim tax_due As Decimal

        ' Other State
        AnsiReturn = ReadSetting("State", "0")
        ' The stored value is written verbatim, default "0", replacing the "False" placeholder.
        Document.SelectSingleNode("//AdditionalData/OtherState").InnerText = AnsiReturn

        ' Outside county
        AnsiReturn = ReadSetting("County", "0")
        Document.SelectSingleNode("//AdditionalData/OutsideCounty").InnerText = AnsiReturn

        'Get the existing tax spec totals- we need it in case we need to add to it
        tax_due = CDec(Document.SelectSingleNode("//UIData/UI_TaxDue").InnerText)

        'Get the user entered interest data
        Interest = CDec((ReadSetting("Interest", "0.00")))
        ' Continuing the example, 530.00 + interest 5.00 + penalty 10.00 + balance 15.00 gives a
        ' UI_TotalAmountDue of "560.00".
        tax_due = tax_due + Interest
        Document.SelectSingleNode("//UIData/UI_Interest").InnerText = Format((Interest), "0.00")

        'Get the user entered penalty data
        Tax = CDec((ReadSetting("Penalty", "0.00")))
        tax_due = tax_due + Tax
        Document.SelectSingleNode("//UIData/UI_Penalty").InnerText = Format((Tax), "0.00")

        'Get the balance data
        Tax = CDec((ReadSetting("BalanceDue", "0.00")))
        tax_due = tax_due + Tax
        Document.SelectSingleNode("//UIData/UI_Balance").InnerText = Format((Tax), "0.00")

        ' Total amount due
        Document.SelectSingleNode("//UIData/UI_TotalAmountDue").InnerText = Format((tax_due), "0.00")

    End Sub

End Class
End Namespace
