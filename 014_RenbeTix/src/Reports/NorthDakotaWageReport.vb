Option Explicit On

Namespace Reports
''' <summary>
''' Builds the ND SFN 41263 quarterly report. Payroll totals and the employee wage list go into one
''' XML document. The balance, penalty and interest the user enters are added to the tax due to give
''' the total due.
''' </summary>
Friend Class NorthDakotaWageReport
	Inherits WageListReportBase
	
    Private Shared TitleText As String = "ND SFN 41263 Employer's Contribution and Wage Report"
    Private Shared RequiredPermission As RenbeTix.Support.cEnum.UserPermission = RenbeTix.Support.cEnum.UserPermission.EmployerQReport

    Private Shared ReportCode As String = "RpTX_ND_SFN41263"


    ''' <summary>
    ''' Create a new instance of this Readie
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()
        MyBase.New()

        ' Set Form Level variables

        ' Identifier - Used for other module level routines
        Me.Identifier2 = RenbeTix.Support.cEnum.RpIdentifier.RDG_TX_ND_SFN41263
        ' Readie Description -- Name to display on the reports readie list
        Me.ReportTitle = TitleText
        ' StateCode - 2 digit state code
        Me.State2 = "ND"
        ' ReportCode - Same as the identifier minus SST_ so files can be named consistently
        Me.HelpTopic = ReportCode

        ' Allow Batch Processing
        Me.IsForm = True


        ' Set User Permissions
        Me.CanChangeLayout = AppState.Session.Permissions.Checked(RequiredPermission)

        ' Set the AllowableDates on the dateSetup dialog
        ' Options are Annual, Bi-Annual, Qtr-Annual, Qtr-Adj, Monthly, Weekly, Daily
        Me.AllowableDates2 = RenbeTix.Support.cEnum.RpAllowableDates.Qtr
        ' Set the Default Date on the dateSetup dialog
        Me.DefaultDates2 = RenbeTix.Support.cEnum.RpDefaultDates.CurrentQtr

        ' Enable Data Offsets Option
        Me.IsFiltered = True
        ' Enable Form Offsets Option
        Me.IsSorted = True

        ' Wage Detail Report
        Me.IsBusy = True

        ' Set Form dimensions
        Me.FirstPageEmployeeLimit = 14
        ' Wage list rows per page are 14 on the first page and 34 on each later page. For example,
        ' 40 employees fill 14 + 26 rows, so two pages.
        Me.OtherPageEmployeeLimit = 34
        '
        ' Call mOpenReport to display the dateSetup
        Call Me.ApplyPrinterSettings(True, False, "**", 0)
    End Sub

    ''' <summary>
    ''' These members are Shared, so the report list can read the title, permission and ID without
    ''' building an instance.
    ''' </summary>
    Public Shared Function GetReportTitle() As String
        Dim TitleString As String = TitleText
        Return TitleString
    End Function

    Public Shared Function HasPermission() As Boolean
        Dim tempAllowed As Boolean = AppState.Session.Permissions.Checked(RequiredPermission)
        Return tempAllowed

    End Function

    Public Shared Function GetReportId() As String
        Dim RepCode As String = ReportCode
        Return RepCode
    End Function


    ''' <summary>
    ''' The setup dialog opens only if the date prompt returns OK. Its own result is not checked,
    ''' and nothing is rebuilt afterwards.
    ''' </summary>
    Public Sub ShowSetupDialog()

        ' Give the user a Ui Setup Dialog
        If Me.PromptDates("") = Windows.Forms.DialogResult.OK Then
            Using setupForm As New RenbeTix.frmRxTX_XX_Setup(Me.Identifier2, Me.MaxRows, Me.Period, "")
                Call setupForm.ShowDialog()
            End Using
        End If

    End Sub

    ''' <summary>
    ''' Runs from the display window's setup button. After OK, only the balance, penalty, interest
    ''' and total due are recomputed. The wage list and UI_TaxDue already in the document are kept
    ''' as built.
    ''' </summary>
    Private Sub New_DisplayIni() Handles bf_Display.ClickSetup
        Using setupForm As New RenbeTix.frmRxTX_XX_Setup(Me.Identifier2, Me.MaxRows, Me.Period, "")
            If setupForm.ShowDialog = Windows.Forms.DialogResult.OK Then
                Me.ApplyNdTotals()
                Me.ShowDisplayWindow(False)
            End If
        End Using


    End Sub

    ''' <summary>
    ''' This is the interactive path. Without permission, the report is reset and still shown. If
    ''' the date prompt is cancelled, this form is popped off the session form stack instead of
    ''' shown.
    ''' </summary>
    Public Sub ProcessReport()
        ' Call the following subroutines from frmRx_New to setup and run the readie 
        ' based on the options you support (as set by the call to mOpenReport)
        ' You can add additional Indicators to tell your routine which parameters are allowed by the state.

        If Me.CanChangeLayout = False Then
            ' User does not have permission to do the report 
            Call Me.ResetReport()
            Call Me.ShowDisplayWindow(True)
        Else
            ' User has permission, so
            ' Give the user a Ui Setup Dialog
            If Me.PromptDates("") = Windows.Forms.DialogResult.OK Then
                Call Me.BuildTaxOutput()
                Call Me.ShowDisplayWindow(True)
            Else
                AppState.Session.FormStack.Pop()
            End If
        End If

    End Sub

    ''' <summary>
    ''' This is the batch path: the caller supplies dates and printer instead of a prompt. The
    ''' save-or-print step after the If runs on both permission branches, and bFormsOnly picks
    ''' saving over printing.
    ''' </summary>
    Public Sub GenerateReport(ByVal beg As Date, ByVal thru As Date, ByVal strCheckNumbers As String, ByVal prtset As Printing.PrinterSettings, ByVal bFormsOnly As Boolean)
        ' Call the following subroutines from frmRx_New to setup and run the readie 
        ' based on the options you support (as set by the call to mOpenReport)
        ' You can add additional Indicators to tell your routine which parameters are allowed by the state.

        If Me.CanChangeLayout = False Then
            ' User does not have permission to do the report 
            Call Me.ResetReport()
        Else
            ' User has permission, so
            ' Save info in readie parameters
            Call Me.SetDatesAndPrinter(beg, thru, strCheckNumbers, prtset)
            ' Disperse the readie instruction based on the parameters
            Call Me.BuildTaxOutput()
        End If

        If bFormsOnly = True Then
            ' Just show the reports
            Call Me.SaveReport()

        Else
            ' Message about printing forms
            Call Me.PrintReport()
        End If

    End Sub

    ''' <summary>
    ''' The order of steps matters. The payroll addup is built before employees and XML. AddUiData
    ''' must run before the UI_ nodes below, because they are appended under //UIData. The wage list
    ''' must be paginated before LastPage is read.
    ''' </summary>
    Public Sub BuildTaxOutput()
        ' Required before generating report
        Cursor.Current = Cursors.WaitCursor

        ' Pad out the ReadieParameters data with the right number of elements and other pre-setup jobs
        Me.AddupType = AddupCalculator.BuildPayrollAddup(Me.DateStart2, Me.DateEnd2, False, True)

        Call Me.LoadEmployees()

        Call Me.BuildReportXml()

        Dim oVbXml As Xml.XmlElement

        '
        ' Add nodes with subroutines that will fill in the tax information for this state
        '
        oVbXml = Me.Document.CreateElement("OutputTypes")

        Dim oOutType As Xml.XmlElement = Me.Document.CreateElement("Output")
        oOutType.SetAttribute("Type", "1")
        oOutType.SetAttribute("Tabs", "111")        'Top-Bottom = 1, Side-Side = 1, Combined = 1, 
        oOutType.SetAttribute("FormsPerPage", "1")
        oOutType.InnerText = "Generate and fill-in the form on plain-paper"
        oVbXml.AppendChild(oOutType)


        Me.Document.DocumentElement.AppendChild(oVbXml)


        oVbXml = Me.Document.CreateElement("OutputOptions")

        Dim oOp As Xml.XmlElement = Me.Document.CreateElement("Show_DataOffsets")
        oOp.InnerText = CStr(True)
        oVbXml.AppendChild(oOp)

        oOp = Me.Document.CreateElement("Show_FormOffsets")
        oOp.InnerText = CStr(True)
        oVbXml.AppendChild(oOp)

        oOp = Me.Document.CreateElement("Show_Shading")
        oOp.InnerText = CStr(False)
        oVbXml.AppendChild(oOp)

        oVbXml.AppendChild(oOp)

        Me.Document.DocumentElement.AppendChild(oVbXml)

        Call Me.AddTaxStateElement()

        '
        ' SetReportIdentificaiton information
        '
        Call Me.WriteLayoutXml()

        '
        ' Now build parameters nodes 
        '
        Call Me.AppendCompanyElement()
        Call Me.AppendPreparerElement()
        Call Me.AppendSignatoryElement()
        Call Me.AddReportPeriod()

        '
        ' Add nodes that would contain the totals of all the fields for the checks 
        ' you will be including on the reports (above)
        Call Me.AddEmployeeCounts()
        ' Last page
        Call Me.AddUiData()


        ' Do state-specific calculations
        ' Set the Indicator to whatever you think will identify your readie

        oVbXml = Me.Document.CreateElement("UI_Balance")
        ' These start at zero and are filled by ApplyNdTotals at the end. The nodes must exist
        ' before it runs, because InnerText on a node that SelectSingleNode did not find throws.
        oVbXml.InnerText = "0.00"
        Me.Document.SelectSingleNode("//UIData").AppendChild(oVbXml)
        oVbXml = Me.Document.CreateElement("UI_Penalty")
        oVbXml.InnerText = "0.00"
        Me.Document.SelectSingleNode("//UIData").AppendChild(oVbXml)
        oVbXml = Me.Document.CreateElement("UI_Interest")
        oVbXml.InnerText = "0.00"
        Me.Document.SelectSingleNode("//UIData").AppendChild(oVbXml)
        oVbXml = Me.Document.CreateElement("UI_TotalDue")
        oVbXml.InnerText = "0.00"
        Me.Document.SelectSingleNode("//UIData").AppendChild(oVbXml)

        '   Mark the Dataset for additional Pages (If needed) for MultiPage setup
        oOp = Me.Document.CreateElement("Page")
        ' Page 1 is marked Primary before the wage list pages are written after it.
        oOp.SetAttribute("Number", "1")
        oOutType = Me.Document.CreateElement("PageType")
        oOutType.InnerText = "Primary"
        oOp.AppendChild(oOutType)
        Me.Document.DocumentElement.AppendChild(oOp)

        ' Paginate the data and generate the reports.
        Call Me.WriteWageListPages(1)


        ' This can not be called until Page one with the tax table has been inserted
        Me.LastPage2 = CInt(Me.Document.SelectSingleNode("//WageList/LastPage").InnerText)

        Call Me.ApplyNdTotals()
    End Sub

    ''' <summary>
    ''' Total due = tax due + balance + penalty + interest, each read from the saved settings with
    ''' 0.00 when unset. For example, 120.50 + 10.00 + 5.00 + 1.25 = 136.75. It starts again from
    ''' UI_TaxDue and overwrites the target nodes, so repeated calls don't pile up.
    ''' </summary>
    Public Sub ApplyNdTotals()
        ' All of the tax info must go into the main dataset.
        ' Use Document.SelectSingleNode("//UIData/YOURNODENAME").InnerText
        ' to set the value of mainly numerical fields that are not 
        ' checkbox values.
        ' Use Document.SelectSingleNode("//Company/NODENAME").InnerText to set the 
        ' value of a checkbox field
        Dim d As Decimal
        Dim m As Decimal

        ' Recalculate total due
        d = CDec(Me.Document.SelectSingleNode("//UIData/UI_TaxDue").InnerText)

        ' CDec converts using the current culture. Text that won't convert throws and stops the
        ' total.
        m = CDec(Me.ReadSetting("Balance", "0.00"))
        d = d + m
        ' The shown amounts are rounded to two places, but d keeps the unrounded sum. The total
        ' can therefore differ by a cent from the sum of the shown lines.
        Me.Document.SelectSingleNode("//UIData/UI_Balance").InnerText = Format(m, "0.00")

        m = CDec(Me.ReadSetting("Penalty", "0.00"))
        d = d + m
        Me.Document.SelectSingleNode("//UIData/UI_Penalty").InnerText = Format(m, "0.00")

        m = CDec(Me.ReadSetting("Interest", "0.00"))
        d = d + m
        Me.Document.SelectSingleNode("//UIData/UI_Interest").InnerText = Format(m, "0.00")

        Me.Document.SelectSingleNode("//UIData/UI_TotalDue").InnerText = Format(d, "0.00")

    End Sub

End Class

End Namespace
