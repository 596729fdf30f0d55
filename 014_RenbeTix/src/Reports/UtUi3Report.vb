Imports RenbeTix
Imports RenbeTix.Support

Namespace Reports
''' <summary>
''' Utah quarterly contribution report. The wage list holds 20 employees per page and is always
''' written starting with 2. Unlike the other two reports, no preparer element is added.
''' </summary>
Friend Class UtUi3Report
    Inherits WageListReportBase
    Private mid As Boolean ' allow output to file; nothing reads it yet

#Region "Class identification variables"
    Private Shared Name As String = "UT DWS-UI Form 3 Employer's Contribution Report"
    Private Shared UserPermission As cEnum.UserPermission = cEnum.UserPermission.FormIS_on_Magtek
    Private Shared ExportName As String = "RpTX_UT_UI3"
#End Region

    Public Sub New()

        ' Initialize group level variables
        Identifier2 = cEnum.RpIdentifier.UT_DWS_UI_3_Employer_Quarterly_Report
        ReportTitle = UtUi3Report.Name
        State2 = "UT"
        HelpTopic = UtUi3Report.ExportName
        IsForm = True
        Me.mid = True
        ' This is the same permission that HasPermission checks, and it also gates Run and
        ' RunWithOptions.
        CanChangeLayout = AppState.Session.Permissions.Checked(cEnum.UserPermission.FormIS_on_Magtek)
        AllowableDates2 = cEnum.RpAllowableDates.DEU_FullCalendarQuarters_12mos
        DefaultDates2 = cEnum.RpDefaultDates.DEU_CurrentCalendarQuarter

        ' Initialize needed Rp* class properties
        IsFiltered = True
        IsSorted = True
        IsBusy = True


        Me.IncludeDateHired = True

        ' Initialize custom report properties
        FirstPageEmployeeLimit = 20
        OtherPageEmployeeLimit = 20

        ' Load values, if a previous setup has been run
        ApplyPrinterSettings(True, False, "**", 0)

    End Sub

    Public Shared Function GetReportTitle() As String
        Return UtUi3Report.Name
    End Function

    Public Shared Function HasPermission() As Boolean
        Return AppState.Session.Permissions.Checked(cEnum.UserPermission.FormIS_on_Magtek)
    End Function

    Public Shared Function GetReportName() As String
        Return UtUi3Report.ExportName
    End Function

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

    Private Sub OnClickSetup() Handles bf_Display.ClickSetup
        Dim fsSetup As New frmRxTX_XX_Setup(Identifier2, MaxRows, Period, "")

        If fsSetup.ShowDialog() = Windows.Forms.DialogResult.OK Then
            UpdateAmounts()

            ShowDisplayWindow(False)
        End If
        fsSetup.Dispose()
    End Sub

    Public Sub Run()

        ' If they don't have permission to run this module - don't let them.
        If Not CanChangeLayout Then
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
            ' A cancelled date prompt removes this form from the session form stack.
            AppState.Session.FormStack.Pop()
        End If
    End Sub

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

        If GoDirectToPreview Then
            SaveReport()
        Else
            PrintReport()
        End If

    End Sub

    Public Sub BuildXmlOutput()

        ' Get ALL the wages and deduction information
        AddupType = AddupCalculator.BuildPayrollAddup(DateStart2, DateEnd2, False, True)

        ' this figures out all the dates needed for this report
        LoadEmployees()

        BuildReportXml()

        Dim OutputOptions As System.Xml.XmlElement
        Dim PageTypes As System.Xml.XmlElement
        Dim PageType As System.Xml.XmlElement

        AddOutputTypes(True, True, True)

        AddTaxStateElement()

        WriteLayoutXml()
        AppendCompanyElement()
        AppendSignatoryElement()
        AddReportPeriod()

        ' These elements are specific to this report
        AddEmployeeCounts()

        AddUiData()

        ' 3% = .03
        Dim UI_OARate As Decimal
        UI_OARate = CDec(Document.SelectSingleNode("//UIData/UI_Rate").InnerText) / 100
        Document.SelectSingleNode("//UIData/UI_Rate").InnerText = Format(UI_OARate, "0.00####")

        ' These placeholders must exist before UpdateAmounts runs, because it looks up each one
        ' and sets its text.
        OutputOptions = Document.CreateElement("UI_Interest")
        OutputOptions.InnerText = "0.00"
        Document.SelectSingleNode("//UIData").AppendChild(OutputOptions)

        OutputOptions = Document.CreateElement("UI_Penalty")
        OutputOptions.InnerText = "0.00"
        Document.SelectSingleNode("//UIData").AppendChild(OutputOptions)

        OutputOptions = Document.CreateElement("UI_Credit")
        OutputOptions.InnerText = "0.00"
        Document.SelectSingleNode("//UIData").AppendChild(OutputOptions)

        OutputOptions = Document.CreateElement("UI_AmountOwed")
        OutputOptions.InnerText = "0.00"
        Document.SelectSingleNode("//UIData").AppendChild(OutputOptions)

        PageTypes = Document.CreateElement("Page")
        PageTypes.SetAttribute("Number", "1")
        PageType = Document.CreateElement("PageType")
        PageType.InnerText = "Primary"
        PageTypes.AppendChild(PageType)
        Document.DocumentElement.AppendChild(PageTypes)

        WriteWageListPages(2)
        ' The last page number comes from the WageList node written by WriteWageListPages.
        LastPage2 = CInt(Document.SelectSingleNode("//WageList/LastPage").InnerText)

        UpdateAmounts()

    End Sub

    ''' <summary>
    ''' Wage totals are rounded to cents and then shown as whole numbers by "#0": 1234.567 becomes
    ''' 1234.57 and prints as 1235. Later calls read back the whole number and leave it unchanged.
    ''' The amount owed is tax due plus interest and penalty minus credit, e.g. 400.00 + 5.00 + 2.00
    ''' - 10.00 = 397.00. A credit larger than the rest makes it negative. UI_TaxDue is only read,
    ''' so repeated calls do not compound.
    ''' </summary>
    Public Sub UpdateAmounts()

        Dim TempValue As Decimal
        Dim TotalDue As Decimal

        'Get the existing tax spec totals- we need it in case we need to add to it
        TotalDue = CDec(Document.SelectSingleNode("//UIData/UI_TaxDue").InnerText)

        'Round the subject wages
        TempValue = CDec(Document.SelectSingleNode("//UIData/UI_SubjectWages").InnerText)
        TempValue = cGen.Round(TempValue, 2)
        Document.SelectSingleNode("//UIData/UI_SubjectWages").InnerText = Format((TempValue), "#0")

        'Round the excess wages
        TempValue = CDec(Document.SelectSingleNode("//UIData/UI_ExcessWages").InnerText)
        TempValue = cGen.Round(TempValue, 2)
        Document.SelectSingleNode("//UIData/UI_ExcessWages").InnerText = Format((TempValue), "#0")

        'Round the taxable wages
        TempValue = CDec(Document.SelectSingleNode("//UIData/UI_TaxableWages").InnerText)
        TempValue = cGen.Round(TempValue, 2)
        Document.SelectSingleNode("//UIData/UI_TaxableWages").InnerText = Format((TempValue), "#0")

        'Get the user entered interest data
        TempValue = CDec((ReadSetting("Interest", "0.00")))
        TotalDue = TotalDue + TempValue
        Document.SelectSingleNode("//UIData/UI_Interest").InnerText = Format((TempValue), "0.00")

        'Get the user entered penalty data
        TempValue = CDec((ReadSetting("Penalty", "0.00")))
        TotalDue = TotalDue + TempValue
        Document.SelectSingleNode("//UIData/UI_Penalty").InnerText = Format((TempValue), "0.00")

        'Get the user entered credit data
        TempValue = CDec((ReadSetting("Credit", "0.00")))
        TotalDue = TotalDue - TempValue
        Document.SelectSingleNode("//UIData/UI_Credit").InnerText = Format((TempValue), "0.00")

        'Get the total data
        Document.SelectSingleNode("//UIData/UI_AmountOwed").InnerText = Format((TotalDue), "0.00")

    End Sub

End Class

End Namespace
