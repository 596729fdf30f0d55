Imports RenbeTix
Imports RenbeTix.Support

Namespace Reports
''' <summary>
''' Virginia quarterly payroll report. The wage list holds 20 employees per page and includes
''' suffix, address, hire and termination dates, and monthly employment.
''' </summary>
Friend Class VaFc20Report
    Inherits WageListReportBase

#Region "Class identification variables"
    Private Shared Name As String = "VA VEC FC-20/21 Employer's Quarterly Payroll Report"
    Private Shared UserPermissionSetting As cEnum.UserPermission = cEnum.UserPermission.FormIS_on_Magtek
    Private Shared ExportName As String = "RpTX_VA_FC20"
#End Region

    Public Sub New()

        ' Initialize group level variables
        Identifier2 = cEnum.RpIdentifier.VA_FC_20
        ReportTitle = VaFc20Report.Name
        State2 = "VA"
        HelpTopic = VaFc20Report.ExportName
        IsForm = True
        CanChangeLayout = AppState.Session.Permissions.Checked(VaFc20Report.UserPermissionSetting)
        AllowableDates2 = cEnum.RpAllowableDates.DEU_FullCalendarQuarters_12mos
        DefaultDates2 = cEnum.RpDefaultDates.DEU_CurrentCalendarQuarter

        ' Initialize needed Rp* class properties
        IsFiltered = True
        IsSorted = True
        IsBusy = True

        ' Initialize custom report properties
        FirstPageEmployeeLimit = 20
        OtherPageEmployeeLimit = 20
        IncludeMonthlyEmployment = True
        IncludeSuffix = True
        IncludeAddress = True

        Me.IncludeDateHired = True
        Me.IncludeDateTerminated = True

        ' Load values, if a previous setup has been run
        ApplyPrinterSettings(True, False, "**", 0)

    End Sub

    Public Shared Function GetReportTitle() As String
        Return VaFc20Report.Name
    End Function

    Public Shared Function HasPermission() As Boolean
        Return AppState.Session.Permissions.Checked(VaFc20Report.UserPermissionSetting)
    End Function

    Public Shared Function GetReportName() As String
        Return VaFc20Report.ExportName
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
            UpdateTotals()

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
        Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        ' Get ALL the wages and deduction information
        AddupType = AddupCalculator.BuildPayrollAddup(DateStart2, DateEnd2, False, True)

        ' this figures out all the dates needed for this report
        LoadEmployees()

        BuildReportXml()

        Dim PageTypes As System.Xml.XmlElement
        Dim PageType As System.Xml.XmlElement

        AddOutputTypes(True, True, False)

        AddTaxStateElement()

        WriteLayoutXml()
        AppendCompanyElement()
        AppendPreparerElement()
        AppendSignatoryElement()
        AddReportPeriod()

        ' These elements are specific to this report
        AddEmployeeCounts()

        AddUiData()

        ' Data entries Balance, Interest, Penalty, TotalDue, Enclosed
        Dim OptionalData As System.Xml.XmlElement

        ' These are placeholders for the user-entered amounts. UpdateTotals looks up each one, so
        ' all of them must exist before it runs. Enclosed starts blank rather than at 0.00.
        OptionalData = Document.CreateElement("UI_Balance")
        OptionalData.InnerText = "0.00"
        Document.SelectSingleNode("//UIData").AppendChild(OptionalData)

        OptionalData = Document.CreateElement("UI_Interest")
        OptionalData.InnerText = "0.00"
        Document.SelectSingleNode("//UIData").AppendChild(OptionalData)

        OptionalData = Document.CreateElement("UI_Penalty")
        OptionalData.InnerText = "0.00"
        Document.SelectSingleNode("//UIData").AppendChild(OptionalData)

        OptionalData = Document.CreateElement("UI_TotalDue")
        OptionalData.InnerText = "0.00"
        Document.SelectSingleNode("//UIData").AppendChild(OptionalData)

        OptionalData = Document.CreateElement("UI_Enclosed")
        OptionalData.InnerText = ""
        Document.SelectSingleNode("//UIData").AppendChild(OptionalData)

        PageTypes = Document.CreateElement("Page")
        PageTypes.SetAttribute("Number", "1")
        PageType = Document.CreateElement("PageType")
        PageType.InnerText = "Primary"
        PageTypes.AppendChild(PageType)
        Document.DocumentElement.AppendChild(PageTypes)

        WriteWageListPages(2)
        ' The last page number comes from the WageList node written by WriteWageListPages.
        LastPage2 = CInt(Document.SelectSingleNode("//WageList/LastPage").InnerText)

        UpdateTotals()

    End Sub

    ''' <summary>
    ''' Total due is the UI_TaxDue node plus balance, interest and penalty, e.g. 300.00 + 20.00 +
    ''' 1.50 + 0.00 = 321.50. UI_TaxDue is only read, so repeated calls from the setup dialog do not
    ''' compound.
    ''' </summary>
    Public Sub UpdateTotals()

        Dim Tax As Decimal
        Dim tax_due As Decimal

        'Get the existing tax spec totals- we need it in case we need to add to it
        tax_due = CDec(Document.SelectSingleNode("//UIData/UI_TaxDue").InnerText)

        'Get the user entered balance data
        Tax = CDec((ReadSetting("Balance", "0.00")))
        tax_due = tax_due + Tax
        Document.SelectSingleNode("//UIData/UI_Balance").InnerText = Format((Tax), "0.00")

        'Get the user entered interest data
        Tax = CDec((ReadSetting("Interest", "0.00")))
        tax_due = tax_due + Tax
        Document.SelectSingleNode("//UIData/UI_Interest").InnerText = Format((Tax), "0.00")

        'Get the user entered penalty data
        Tax = CDec((ReadSetting("Penalty", "0.00")))
        tax_due = tax_due + Tax
        Document.SelectSingleNode("//UIData/UI_Penalty").InnerText = Format((Tax), "0.00")

        ' The enclosed amount is only displayed and never enters the total. A zero amount leaves
        ' the field blank.
        Tax = CDec((ReadSetting("Enclosed", "0.00")))

        If Tax = 0 Then
            Document.SelectSingleNode("//UIData/UI_Enclosed").InnerText = ""
        Else
            Document.SelectSingleNode("//UIData/UI_Enclosed").InnerText = Format((Tax), "0.00")
        End If

        'Get the total data
        Document.SelectSingleNode("//UIData/UI_TotalDue").InnerText = Format((tax_due), "0.00")

    End Sub

End Class
End Namespace
