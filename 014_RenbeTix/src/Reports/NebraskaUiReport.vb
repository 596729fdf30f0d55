Option Explicit On

Namespace Reports
''' <summary>
''' Builds the NE UI 11T/11W combined report. The NE SUIT deduction is added to the UI tax to give a
''' combined rate and tax. Total amount due = total tax due - overpayment + adjustment.
''' </summary>
Friend Class NebraskaUiReport
	Inherits WageListReportBase
    Private mid As Boolean ' allow output to file; nothing reads it yet
	
    Private Shared TitleText As String = "NE UI 11T/11W Combined Tax Report and Wage Report"
    Private Shared RequiredPermission As RenbeTix.Support.cEnum.UserPermission = RenbeTix.Support.cEnum.UserPermission.EmployerQReport

    Private Shared ReportCode As String = "RpTX_NE_UI11T"

    ''' <summary>
    ''' Create a new instance of this Readie
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()
        MyBase.New()

        ' Set Form Level variables

        ' Identifier - Used for other module level routines
        Me.Identifier2 = RenbeTix.Support.cEnum.RpIdentifier.RDG_TX_NE_UI11T
        ' Readie Description -- Name to display on the reports readie list
        Me.ReportTitle = TitleText
        ' StateCode - 2 digit state code
        Me.State2 = "NE"
        ' ReportCode - Same as the identifier minus SST_ so files can be named consistently
        Me.HelpTopic = ReportCode

        ' Allow Batch Processing
        Me.IsForm = True

        ' Allow OutputToFile
        Me.mid = True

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
        Me.FirstPageEmployeeLimit = 19
        ' Every page holds 19 employee rows, the first page included. For example, 40 employees
        ' take three pages: 19 + 19 + 2.
        Me.OtherPageEmployeeLimit = 19
        '
        ' Call mOpenReport to display the dateSetup
        Call Me.ApplyPrinterSettings(True, False, "**", 0)
    End Sub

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


    Public Sub ShowSetupDialog()

        ' Give the user a Ui Setup Dialog
        If Me.PromptDates("") = Windows.Forms.DialogResult.OK Then
            Dim setupForm As New RenbeTix.frmRxTX_XX_Setup(Me.Identifier2, Me.MaxRows, Me.Period, "")
            Call setupForm.ShowDialog()
            Call setupForm.Dispose()
        End If

    End Sub

    ''' <summary>
    ''' Reruns only ApplyUiTotals after OK. UI_TotalTaxDue is reused as built, so only the
    ''' overpayment, adjustment and total amount due change.
    ''' </summary>
    Private Sub New_DisplayIni() Handles bf_Display.ClickSetup
        Dim setupForm As New RenbeTix.frmRxTX_XX_Setup(Me.Identifier2, Me.MaxRows, Me.Period, "")
        If setupForm.ShowDialog = Windows.Forms.DialogResult.OK Then
            Me.ApplyUiTotals()
            Me.ShowDisplayWindow(False)
        End If
        Call setupForm.Dispose()


    End Sub

    ''' <summary>
    ''' Without permission, the report is reset and still shown. If the date prompt is cancelled,
    ''' this form is popped off the session form stack.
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
                Call Me.BuildUiOutput()
                Call Me.ShowDisplayWindow(True)
            Else
                AppState.Session.FormStack.Pop()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Saving or printing runs on both permission branches. bFormsOnly picks saving over printing.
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
            Call Me.BuildUiOutput()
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
    ''' Uses the same build order as the ND report. The SUIT and payment fields are added between
    ''' AddUiData and pagination, and WriteWageListPages is called with 2 rather than 1.
    ''' </summary>
    Public Sub BuildUiOutput()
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
        oOp.InnerText = CStr(True)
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

        '
        ' SUI Rate and Amount and Total Rate and Amount
        Dim tempAmount As Decimal
        Dim tempRate As Decimal

        Dim tempDed As Integer
        ' The NE employer SUI deduction is found by its anchor. Its index picks the rate and
        ' amount out of the addup built above, so AddupType must be set before this point.
        tempDed = RenbeTix.Deduction.FindIdByAnchor(RenbeTix.Support.cEnum.DedAnchor.deuSuiEr, "NE")
        tempRate = CDec(Me.Document.SelectSingleNode("//UIData/UI_Rate").InnerText)
        ' Combined rate = UI rate + SUIT rate. For example, 1.25 + 0.10 = 1.35. The "0.00####"
        ' format shows at least two and up to six decimals, so 0.012345 keeps all its digits.
        tempRate += Me.AddupType.DedData(tempDed).Rate

        oVbXml = Me.Document.CreateElement("UI_SUITRate")
        oVbXml.InnerText = Format(Me.AddupType.DedData(tempDed).Rate, "0.00####")
        Me.Document.SelectSingleNode("//UIData").AppendChild(oVbXml)
        oVbXml = Me.Document.CreateElement("UI_SUITTaxDue")
        oVbXml.InnerText = Format(Me.AddupType.DedData(tempDed).Amount, "0.00")
        Me.Document.SelectSingleNode("//UIData").AppendChild(oVbXml)

        oVbXml = Me.Document.CreateElement("UI_TotalRate")
        oVbXml.InnerText = Format(tempRate, "0.00####")
        Me.Document.SelectSingleNode("//UIData").AppendChild(oVbXml)

        oVbXml = Me.Document.CreateElement("UI_TotalTaxDue")
        ' UI_SUITTaxDue is read back from the node appended just above, so that node must come
        ' first. The two-decimal text is used, not the raw amount. For example, 200.00 + 15.00 =
        ' 215.00.
        tempAmount = CDec(Me.Document.SelectSingleNode("//UIData/UI_TaxDue").InnerText)
        tempAmount = tempAmount + CDec(Me.Document.SelectSingleNode("//UIData/UI_SUITTaxDue").InnerText)
        oVbXml.InnerText = Format(tempAmount, "0.00")
        Me.Document.SelectSingleNode("//UIData").AppendChild(oVbXml)

        ' payments, Overpayment, adjustment and total
        oVbXml = Me.Document.CreateElement("UI_Payments")
        ' These are placeholders that ApplyUiTotals overwrites. They must exist before it runs.
        oVbXml.InnerText = "0.00"
        Me.Document.SelectSingleNode("//UIData").AppendChild(oVbXml)

        oVbXml = Me.Document.CreateElement("UI_Overpayment")
        oVbXml.InnerText = "0.00"
        Me.Document.SelectSingleNode("//UIData").AppendChild(oVbXml)

        oVbXml = Me.Document.CreateElement("UI_Adjustment")
        oVbXml.InnerText = "0.00"
        Me.Document.SelectSingleNode("//UIData").AppendChild(oVbXml)


        oVbXml = Me.Document.CreateElement("UI_TotalAmountDue")
        oVbXml.InnerText = "0.00"
        Me.Document.SelectSingleNode("//UIData").AppendChild(oVbXml)

        ' Mark the Dataset for additional Pages (If needed) for MultiPage setup
        oOp = Me.Document.CreateElement("Page")
        oOp.SetAttribute("Number", "1")
        oOutType = Me.Document.CreateElement("PageType")
        oOutType.InnerText = "Primary"
        oOp.AppendChild(oOutType)
        Me.Document.DocumentElement.AppendChild(oOp)

        ' Paginate the data and generate the reports.
        Call Me.WriteWageListPages(2)


        ' This can not be called until Page one with the tax table has been inserted
        Me.LastPage2 = CInt(Me.Document.SelectSingleNode("//WageList/LastPage").InnerText)

        ' Update the Tax fields
        Call Me.ApplyUiTotals()

    End Sub

    ''' <summary>
    ''' Total amount due = total tax due - overpayment + adjustment, each read from the settings
    ''' with 0.00 when unset. For example, 215.00 - 20.00 + 5.00 = 200.00. A negative adjustment
    ''' lowers the total, and an overpayment above the tax gives a negative total. It recomputes
    ''' from UI_TotalTaxDue each time, so repeated calls don't accumulate.
    ''' </summary>
    Public Sub ApplyUiTotals()
        Dim tempAmount As Decimal
        Dim tempTotalTaxDue As Decimal

        ' Enter state specific field updates here
        ' All of the tax info must go into the main dataset.
        ' Use Document.SelectSingleNode("//UIData/YOURNODENAME").InnerText
        ' to set the value of mainly numerical fields that are not 
        ' checkbox values.
        ' Use Document.SelectSingleNode("//Company/NODENAME").InnerText to set the 
        ' value of a checkbox field

        ' Overpayment 
        tempTotalTaxDue = CDec(Me.Document.SelectSingleNode("//UIData/UI_TotalTaxDue").InnerText)

        tempAmount = CDec(Me.ReadSetting("Overpayment", "0.00"))
        tempTotalTaxDue = tempTotalTaxDue - tempAmount
        Me.Document.SelectSingleNode("//UIData/UI_Overpayment").InnerText = Format(tempAmount, "0.00")

        ' Adjustment
        tempAmount = CDec(Me.ReadSetting("Adjustment", "0.00"))
        tempTotalTaxDue = tempTotalTaxDue + tempAmount
        Me.Document.SelectSingleNode("//UIData/UI_Adjustment").InnerText = Format(tempAmount, "0.00")

        ' Total Due
        Me.Document.SelectSingleNode("//UIData/UI_TotalAmountDue").InnerText = Format(tempTotalTaxDue, "0.00")

    End Sub

End Class

End Namespace
