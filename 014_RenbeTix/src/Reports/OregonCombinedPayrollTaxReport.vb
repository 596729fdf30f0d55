' Builds the Oregon Form OQ combined payroll tax report as an XML document and hands it to the
' base report machinery for display, print or save. StartReport and RunReport gate on
' CanChangeLayout and then call BuildReportXml23. That method totals deduction data, queries pay
' and deposit tables, and appends FormOQ, ScheduleB, page and wage-list elements. It ends by
' calling FillSummaryLines, which reads those elements back and writes the values that depend on
' setup-screen settings. The setup-screen handler calls FillSummaryLines again without a rebuild,
' so the FormOQ nodes must already exist.
Imports RenbeTix
Imports RenbeTix.Support

Namespace Reports
''' <summary>
''' Relies on members of WageListReportBase such as Document, AddupType, MaxRows, DateStart2,
''' DateEnd2 and LastPage2. The methods below read and write these members in a fixed order.
''' </summary>
Class OregonCombinedPayrollTaxReport
    Inherits WageListReportBase

    ' ***********************************************************************************************************************
    ' Subs in this class:
    '       New
    '       ShowSetupDialog
    '       bf_Display_ClickSetup
    '       StartReport
    '       RunReport
    '       BuildReportXml23
    '       FillSummaryLines
    ' Functions in this class:      
    '       GetReportTitle
    '       HasReportPermission
    '       GetReportIdentifier
    '       PrepaidTaxByAnchor
    ' Globally called subs and functions in this class:      
    '       ShowSetupDialog
    '       StartReport
    '       RunReport
    '       BuildReportXml23
    '       FillSummaryLines
    ' ***********************************************************************************************************************
    '
    ' Summary:
    '       This class displays Oregon OQ and the associated report setup screen.
    '       BuildReportXml23 sets values in both the FormOQ and ScheduleB sections of the XML. 
    '       FillSummaryLines is called after BuildReportXml23 in order to set the values that depend on the report options. 
    '       Contains:
    '          UI function, subs, and events associated with the Oregon OQ form.
    '          Subs and functions related to the Oregon OQ form.
    '          Subs and functions associated with the Oregon OQ report setup screen.
    '
    ' ***********************************************************************************************************************

    Private m_WageListPages As Integer
    ''' <summary>
    ''' Shared by the constructor and GetReportTitle, so both show the same title.
    ''' </summary>
    Private Shared c_ReportTitle As String = "OR Combined Payroll Tax Report"
    ''' <summary>
    ''' Checked both when an instance sets CanChangeLayout and in the shared HasReportPermission.
    ''' </summary>
    Private Shared cPermission As cEnum.UserPermission = cEnum.UserPermission.Oregon_OQ
    ''' <summary>
    ''' Serves as the help topic and as the string GetReportIdentifier returns.
    ''' </summary>
    Private Shared c_TemplateName As String = "RpTX_OR_FormOQ"

    Public Sub New()
        MyBase.New()

        ' The identifier is passed to the setup form in ShowSetupDialog and bf_Display_ClickSetup.
        Identifier2 = cEnum.RpIdentifier.TX_OR_FormOQ
        ReportTitle = c_ReportTitle
        State2 = "OR"
        HelpTopic = c_TemplateName
        IsForm = True
        FormAsWorksheet = True
        AllowFormOffsets = False
        ' CanChangeLayout is decided once, here. StartReport and RunReport use it to choose
        ' between ResetReport and a full rebuild.
        CanChangeLayout = AppState.Session2.Permissions.Checked(cPermission)
        AllowableDates2 = cEnum.RpAllowableDates.BeginEndYear
        DefaultDates2 = cEnum.RpDefaultDates.PreviousQuarter

        ' ************************
        ' General control options
        IsFiltered = True
        IsSorted = True
        IsBusy = True

        ' Both page limits are 20, so the first wage-list page and each later page hold the same
        ' number of employees.
        FirstPageEmployeeLimit = 20
        OtherPageEmployeeLimit = 20

        IncludeHours = True
        IncludeSuffix = True
        IncludeAddress = True
        Me.IncludeDateHired = True
        Me.IncludeDateTerminated = True

        Me.ApplyPrinterSettings(True, False, "**", 0)

        ' The fixed-pitch font is applied only when no custom layout is in place, so a layout the
        ' user has changed keeps its own font.
        If Layout.IsDefault Then
            Layout.BodyFont = New Font("Courier New", 12, FontStyle.Regular)
        End If

    End Sub

    ''' <summary>
    ''' Shared, so a caller can read the title without creating the report.
    ''' </summary>
    Public Shared Function GetReportTitle() As String
        ' ********************************************************************************************************************************
        ' ********************************************************************************************************************************
        Return c_ReportTitle
    End Function

    ''' <summary>
    ''' Same permission test the constructor uses for CanChangeLayout, available without an
    ''' instance.
    ''' </summary>
    Public Shared Function HasReportPermission() As Boolean
        ' ********************************************************************************************************************************
        ' ********************************************************************************************************************************
        Return AppState.Session2.Permissions.Checked(cPermission)
    End Function

    Public Shared Function GetReportIdentifier() As String
        ' ********************************************************************************************************************************
        ' ********************************************************************************************************************************
        Return c_TemplateName
    End Function

    ''' <summary>
    ''' The setup form opens only after the date prompt returns OK. Its dialog result is not
    ''' checked, and the XML is neither built nor refreshed here.
    ''' </summary>
    Public Sub ShowSetupDialog()
        ' ********************************************************************************************************************************
        ' ********************************************************************************************************************************
        If Me.PromptDates("") = DialogResult.OK Then
            Dim frm As frmRxTX_XX_Setup

            frm = New frmRxTX_XX_Setup(Identifier2, MaxRows, Period, "")
            frm.ShowDialog()
            frm.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Unlike ShowSetupDialog, this path acts on OK. It reruns FillSummaryLines against the XML
    ''' already built, so setting-driven nodes and LastPage2 update without new database queries.
    ''' </summary>
    Private Sub bf_Display_ClickSetup() Handles bf_Display.ClickSetup
        ' ********************************************************************************************************************************
        '   This procedure handles the click setup event 
        ' ********************************************************************************************************************************
        Dim frm As frmRxTX_XX_Setup

        frm = New frmRxTX_XX_Setup(Identifier2, MaxRows, Period, "")

        If frm.ShowDialog() = DialogResult.OK Then
            FillSummaryLines()

            ' Passing False here, where StartReport passes True, lets the display refresh after
            ' setup changes.
            Me.ShowDisplayWindow(False)

        End If
        ' The form is disposed whether the dialog returned OK or not.
        frm.Dispose()
    End Sub

    ''' <summary>
    ''' Users without the permission get ResetReport and the display with no date prompt. Users with
    ''' it must confirm dates before the XML is built.
    ''' </summary>
    Public Sub StartReport()
        ' ********************************************************************************************************************************
        '   This procedure displays the report
        ' ********************************************************************************************************************************
        If Not CanChangeLayout Then
            ResetReport()
            Me.ShowDisplayWindow(True)
        ElseIf Me.PromptDates("") = DialogResult.OK Then

            BuildReportXml23()

            Me.ShowDisplayWindow(True)
        Else
            ' A cancelled date prompt pops the form stack, so nothing is shown for this report.
            AppState.Session2.FormStack.Pop()

        End If
    End Sub

    ''' <summary>
    ''' Used when dates, sort and printer come from the caller rather than a prompt. p_bcForPreview
    ''' chooses SaveReport over PrintReport once the XML is ready.
    ''' </summary>
    Public Sub RunReport(ByVal p_datBeginDate As Date, ByVal p_datEndDate As Date, ByVal p_strSort As String, ByVal p_PrinterBC_Settings As Printing.PrinterSettings, ByVal p_bcForPreview As Boolean)
        ' ********************************************************************************************************************************
        ' ********************************************************************************************************************************
        If Not CanChangeLayout Then
            ' Without the permission, the passed dates and printer settings are not applied before
            ' output.
            ResetReport()
        Else
            Me.SetDatesAndPrinter(p_datBeginDate, p_datEndDate, p_strSort, p_PrinterBC_Settings)

            BuildReportXml23()
        End If

        If p_bcForPreview Then
            SaveReport()
        Else
            PrintReport()
        End If
    End Sub

    ''' <summary>
    ''' Builds the whole report XML in one pass, and each step depends on earlier ones. AddupType
    ''' must be built before any DedData read. The deduction ids must be looked up before the SQL
    ''' strings that embed them. FormOQ nodes must exist before FillSummaryLines reads them at the
    ''' end.
    ''' </summary>
    Public Sub BuildReportXml23()
        ' ********************************************************************************************************************************
        ' This sub loads the data required for this report
        ' ********************************************************************************************************************************
        Dim lxn_PiaContractor As Xml.XmlElement
        Dim lxn_Offset As Xml.XmlElement

        Dim UI_SubjectWagesA As Decimal
        Dim UI_SubjectWagesB As Decimal
        Dim UI_SubjectWagesC As Decimal
        Dim UI_SubjectWagesD As Decimal
        Dim UI_RateA As Decimal
        Dim UI_RateC As Decimal
        Dim UI_RateD As Decimal
        Dim UI_HoursWorked As Decimal
        Dim UI_WBFAssessmentRate As Decimal
        Dim UI_TotalAssessment As Decimal
        Dim UI_AssessmentPrepaid As Decimal
        Dim iMonth As Integer
        Dim iOR_OQ As Integer
        Dim iOR_150_303_414UIExemptWork As Integer
        Dim iOR_150_303_414 As Integer
        Dim iOR_150_303_414LaneCounty As Integer
        Dim iOR_150_303_414Trvstn As Integer
        Dim iOR_150_303_414PSTU As Integer
        Dim iOR_150_303_414PaidLeave As Integer
        Dim iOR_WBF As Integer
        Dim iOR_150_303_414ORFF_PFMLMSAccountOffset As Integer
        Dim lxe As Xml.XmlElement
        Dim oledbdr_Wages As OleDb.OleDbDataReader
        Dim W As Decimal
        Dim dblWorkerBenefitFund As Decimal
        Dim strFlags As String
        Dim UI_WorkerBenefitFundWages As Decimal
        Dim lxn As Xml.XmlElement
        Dim dblMonth1 As Decimal
        Dim dblMonth2 As Decimal
        Dim dblMonth3 As Decimal
        Dim dblQuarter As Decimal
        Dim iRow As Integer
        Dim iColumn As Integer
        Dim decArray(,) As Decimal
        Dim decMonthTotal() As Decimal
        Dim decGrandTotal As Decimal
        Dim lngTmp As Integer


        ' The wait cursor stays on through the database queries below. This method does not reset
        ' it.
        Cursor.Current = Cursors.WaitCursor

        ' ***********************************************************************
        ' Values preset by pay data
        ' ***********************************************************************
        ' Retrieve and save deduction values
        AddupType = AddupCalculator.BuildPayrollAddup(DateStart2, DateEnd2, False, True)

        ' LoadEmployees and BuildReportXml run before anything is appended to
        ' Document.DocumentElement, which every later section uses as its parent.
        LoadEmployees()

        BuildReportXml()

        ' ***********************************************************************
        ' Add the output types
        ' ***********************************************************************
        lxn = Document.CreateElement("OutputTypes")

        ' Each Output entry is one print option the display offers. Its Type attribute numbers it
        ' 1 to 4, and its inner text is the label.
        lxe = Document.CreateElement("Output")
        lxe.SetAttribute("Type", "1")
        lxe.SetAttribute("Tabs", "111")
        lxe.SetAttribute("FormsPerPage", "1")
        lxe.InnerText = "Print the report as a worksheet"
        lxn.AppendChild(lxe)

        lxe = Document.CreateElement("Output")
        lxe.SetAttribute("Type", "2")
        lxe.SetAttribute("Tabs", "100")
        lxe.SetAttribute("FormsPerPage", "1")
        lxe.InnerText = "Print a plain paper version of the report"
        lxn.AppendChild(lxe)

        lxe = Document.CreateElement("Output")
        lxe.SetAttribute("Type", "3")
        lxe.SetAttribute("Tabs", "100")
        lxe.SetAttribute("FormsPerPage", "1")
        lxe.InnerText = "Fill-in the data on an existing blank form"
        lxn.AppendChild(lxe)

        lxe = Document.CreateElement("Output")
        lxe.SetAttribute("Type", "4")
        lxe.SetAttribute("Tabs", "100")
        lxe.SetAttribute("FormsPerPage", "1")
        lxe.InnerText = "Fill-in the data on an existing preaddressed form"
        lxn.AppendChild(lxe)

        Document.DocumentElement.AppendChild(lxn)

        ' Add the output options
        lxn = Document.CreateElement("OutputOptions")

        ' Option values are stored as CStr of a Boolean, giving the strings "True" or "False".
        lxe = Document.CreateElement("Show_DataOffsets")
        lxe.InnerText = CStr(True)
        lxn.AppendChild(lxe)

        lxe = Document.CreateElement("Show_FormOffsets")
        lxe.InnerText = CStr(False)
        lxn.AppendChild(lxe)

        lxe = Document.CreateElement("Show_Shading")
        lxe.InnerText = CStr(False)
        lxn.AppendChild(lxe)
        lxn.AppendChild(lxe)

        Document.DocumentElement.AppendChild(lxn)

        ' These base-class helpers add state, layout, company, preparer, signatory, period and
        ' employee-count elements ahead of FormOQ.
        AddTaxStateElement()
        WriteLayoutXml()
        AppendCompanyElement()
        AppendPreparerElement()
        AppendSignatoryElement()
        AddReportPeriod()
        AddEmployeeCounts()

        ' ***********************************************************************
        ' OR Form OQ
        ' ***********************************************************************

        ' Add the Offset element
        lxn_Offset = Document.CreateElement("FormOQ")
        Document.DocumentElement.AppendChild(lxn_Offset)

        ' Get constant values
        iOR_OQ = Deduction.FindIdByAnchor(cEnum.DedAnchor.OR_STUIRate_GA_OQ, "OR")
        iOR_150_303_414 = Deduction.FindIdByAnchor(cEnum.DedAnchor.OR_ORFF_PFMLMSRate_GA_150_303, "OR")
        iOR_150_303_414Trvstn = Deduction.FindIdByAnchor(cEnum.DedAnchor.TriMetBusTxAccount, "OR")
        iOR_150_303_414LaneCounty = Deduction.FindIdByAnchor(cEnum.DedAnchor.OR_LaneCounty, "OR")
        iOR_150_303_414UIExemptWork = Deduction.FindIdByAnchor(cEnum.DedAnchor.OR_ExemptWork_GA_150_303, "OR")
        iOR_150_303_414PaidLeave = Deduction.FindIdByAnchor(cEnum.DedAnchor.OR_PaidLeave_GA_150_303, "OR")
        iOR_WBF = Deduction.FindIdByAnchor(cEnum.DedAnchor.WorkerBenefitFund, "OR")
        iOR_150_303_414PSTU = Deduction.FindIdByAnchor(cEnum.DedAnchor.PSTUAssessment, "OR")
        iOR_150_303_414ORFF_PFMLMSAccountOffset = Deduction.FindIdByAnchor(cEnum.DedAnchor.OR_ORFF_PFMLMSAccount_GA_150_303, "OR")

        ' Get wages paid
        lxn = Document.CreateElement("UI_Wagebase")
        ' Wagebase, Subject, Pot, Rate and Amount all come from the addup built for DateStart2 to
        ' DateEnd2. Each amount is written with two decimals.
        lxn.InnerText = Format(AddupType.DedData(iOR_OQ).Wagebase, "0.00")
        Document.SelectSingleNode("//FormOQ").AppendChild(lxn)

        ' Get subject wages
        lxn = Document.CreateElement("UI_SubjectWagesA")
        UI_SubjectWagesA = AddupType.DedData(iOR_OQ).Subject
        lxn.InnerText = Format(UI_SubjectWagesA, "0.00")
        Document.SelectSingleNode("//FormOQ").AppendChild(lxn)

        lxn = Document.CreateElement("UI_SubjectWagesB")
        ' Line B subject wages add the Pot of the withholding and Lane County deductions only.
        ' UI_TaxB below also adds the TriMet deduction's Amount.
        UI_SubjectWagesB = AddupType.DedData(iOR_150_303_414).Pot + AddupType.DedData(iOR_150_303_414LaneCounty).Pot
        lxn.InnerText = Format(UI_SubjectWagesB, "0.00")
        Document.SelectSingleNode("//FormOQ").AppendChild(lxn)

        lxn = Document.CreateElement("UI_SubjectWagesC")
        UI_SubjectWagesC = AddupType.DedData(iOR_150_303_414UIExemptWork).Pot
        lxn.InnerText = Format(UI_SubjectWagesC, "0.00")
        Document.SelectSingleNode("//FormOQ").AppendChild(lxn)

        lxn = Document.CreateElement("UI_SubjectWagesD")
        UI_SubjectWagesD = AddupType.DedData(iOR_150_303_414PaidLeave).Pot
        lxn.InnerText = Format(UI_SubjectWagesD, "0.00")
        Document.SelectSingleNode("//FormOQ").AppendChild(lxn)

        ' Figure excess wages
        lxn = Document.CreateElement("UI_ExcessWages")
        ' Excess wages are Subject minus Pot for the UI deduction, e.g. Subject 60000.00 and Pot
        ' 50000.00 give "10000.00". Pot is written as taxable wages next.
        lxn.InnerText = Format(AddupType.DedData(iOR_OQ).Subject - AddupType.DedData(iOR_OQ).Pot, "0.00")
        Document.SelectSingleNode("//FormOQ").AppendChild(lxn)

        ' Set taxable wages 
        lxn = Document.CreateElement("UI_TaxableWages")
        lxn.InnerText = Format(AddupType.DedData(iOR_OQ).Pot, "0.00")
        Document.SelectSingleNode("//FormOQ").AppendChild(lxn)

        ' Get current deductions
        lxn = Document.CreateElement("UI_RateA")
        UI_RateA = AddupType.DedData(iOR_OQ).Rate
        ' Rates closer to zero than 0.000001 are forced to exactly 0, so a tiny leftover such as
        ' 0.0000004 prints as "0.00". Larger rates keep up to six decimals, e.g. 0.0234 gives
        ' "0.0234" and 2.4 gives "2.40".
        If Math.Abs(UI_RateA) < 0.000001D Then UI_RateA = 0
        lxn.InnerText = Format(UI_RateA, "0.00####")
        Document.SelectSingleNode("//FormOQ").AppendChild(lxn)

        lxn = Document.CreateElement("UI_RateC")
        UI_RateC = AddupType.DedData(iOR_150_303_414UIExemptWork).Rate
        If Math.Abs(UI_RateC) < 0.000001D Then UI_RateC = 0
        lxn.InnerText = Format(UI_RateC, "0.00####")
        Document.SelectSingleNode("//FormOQ").AppendChild(lxn)

        lxn = Document.CreateElement("UI_RateD")
        UI_RateD = AddupType.DedData(iOR_150_303_414PaidLeave).Rate
        If Math.Abs(UI_RateD) < 0.000001D Then UI_RateD = 0
        lxn.InnerText = Format(UI_RateD, "0.00####")
        Document.SelectSingleNode("//FormOQ").AppendChild(lxn)

        ' Get current taxes.
        lxn = Document.CreateElement("UI_TaxA")
        lxn.InnerText = Format(AddupType.DedData(iOR_OQ).Amount, "0.00")
        Document.SelectSingleNode("//FormOQ").AppendChild(lxn)

        lxn = Document.CreateElement("UI_TaxB")
        ' Line B tax sums the Amount of three deductions: withholding, TriMet and Lane County.
        lxn.InnerText = Format(AddupType.DedData(iOR_150_303_414).Amount + _
        AddupType.DedData(iOR_150_303_414Trvstn).Amount + AddupType.DedData(iOR_150_303_414LaneCounty).Amount, "0.00")
        Document.SelectSingleNode("//FormOQ").AppendChild(lxn)

        lxn = Document.CreateElement("UI_TaxC")
        lxn.InnerText = Format(AddupType.DedData(iOR_150_303_414UIExemptWork).Amount, "0.00")
        Document.SelectSingleNode("//FormOQ").AppendChild(lxn)

        lxn = Document.CreateElement("UI_TaxD")
        lxn.InnerText = Format(AddupType.DedData(iOR_150_303_414PaidLeave).Amount, "0.00")
        Document.SelectSingleNode("//FormOQ").AppendChild(lxn)

        ' Get prepaid taxes
        lxn = Document.CreateElement("UI_PrePaidA")
        ' Each prepaid value is the sum of final payments for the OR_FormOQ deposit and one
        ' deposit line, filtered by MaxRows as the quarter. A line with no payments gives 0.
        lxn.InnerText = Format(PrepaidTaxByAnchor(cEnum.DpoAnchor.OR_FormOQ, cEnum.DpoLineAnchor.OR_UnemploymentTax, "OR", MaxRows), "0.00")
        Document.SelectSingleNode("//FormOQ").AppendChild(lxn)

        lxn = Document.CreateElement("UI_PrePaidB")
        lxn.InnerText = Format(PrepaidTaxByAnchor(cEnum.DpoAnchor.OR_FormOQ, cEnum.DpoLineAnchor.OR_WithholdingTax, "OR", MaxRows), "0.00")
        Document.SelectSingleNode("//FormOQ").AppendChild(lxn)

        lxn = Document.CreateElement("UI_PrePaidC")
        lxn.InnerText = Format(PrepaidTaxByAnchor(cEnum.DpoAnchor.OR_FormOQ, cEnum.DpoLineAnchor.OR_TaxC, "OR", MaxRows), "0.00")
        Document.SelectSingleNode("//FormOQ").AppendChild(lxn)

        lxn = Document.CreateElement("UI_PrePaidD")
        lxn.InnerText = Format(PrepaidTaxByAnchor(cEnum.DpoAnchor.OR_FormOQ, cEnum.DpoLineAnchor.OR_TaxD, "OR", MaxRows), "0.00")
        Document.SelectSingleNode("//FormOQ").AppendChild(lxn)

        ' Set penalty and interest
        lxn = Document.CreateElement("UI_PenaltyAndInterest")
        ' The penalty and four total-due nodes start at "0.00" so the nodes exist.
        ' FillSummaryLines overwrites them from settings and the taxes above.
        lxn.InnerText = "0.00"
        Document.SelectSingleNode("//FormOQ").AppendChild(lxn)

        ' Set total tax due
        lxn = Document.CreateElement("UI_TotalTaxDueA")
        lxn.InnerText = "0.00"
        Document.SelectSingleNode("//FormOQ").AppendChild(lxn)

        lxn = Document.CreateElement("UI_TotalTaxDueB")
        lxn.InnerText = "0.00"
        Document.SelectSingleNode("//FormOQ").AppendChild(lxn)

        lxn = Document.CreateElement("UI_TotalTaxDueC")
        lxn.InnerText = "0.00"
        Document.SelectSingleNode("//FormOQ").AppendChild(lxn)

        lxn = Document.CreateElement("UI_TotalTaxDueD")
        lxn.InnerText = "0.00"
        Document.SelectSingleNode("//FormOQ").AppendChild(lxn)

        ' Get paid hours
        AppState.Session2.CompanyFormats.Cmd.CommandText = _
          "SELECT DISTINCT aPy.Id, aPyInc.IdCoInc, aPyInc.Flags, aPyInc.Hours " & _
          "FROM ((aPy INNER JOIN aPyDed ON aPy.Id = aPyDed.IdPy) INNER JOIN aPyInc ON aPy.Id = aPyInc.IdPy) " & _
          "WHERE aPy.Status = " & cEnum.PyStatus.Complete & " AND (aPy.PayDate BETWEEN #" & _
          cGen.SqlDate(DateStart2) & "# AND #" & cGen.SqlDate(DateEnd2) & "#) AND (aPyInc.Calculation = " _
          & cEnum.CoIncCalculation.Income & " OR aPyInc.Calculation = " & _
          cEnum.CoIncCalculation.Withholding_GrossUpNet & ") AND (aPyDed.IdCoDed = " & iOR_WBF & _
          " OR aPyDed.IdCoDed = " & iOR_150_303_414PSTU & ") "
        oledbdr_Wages = AppState.Session2.CompanyFormats.Cmd.ExecuteReader()

        UI_HoursWorked = 0
        Do While oledbdr_Wages.Read
            ' get flags
            strFlags = CStr(oledbdr_Wages("Flags"))

            ' Only income lines whose Flags string passes cGen.BitCheck for the WBF id or the PSTU
            ' id add their hours.
            If cGen.BitCheck(strFlags, iOR_WBF) _
                Or cGen.BitCheck(strFlags, iOR_150_303_414PSTU) Then

                ' Get hours
                UI_HoursWorked = UI_HoursWorked + CType(oledbdr_Wages("Hours"), Decimal)

            End If
        Loop

        oledbdr_Wages.Close()
        ' Hours are rounded to one decimal place before being used in the assessment. CStr then
        ' writes them with no fixed format, so 40 becomes "40".
        UI_HoursWorked = cGen.Round(UI_HoursWorked, cEnum.Round.One_Decimal)

        lxn = Document.CreateElement("UI_HoursWorked")
        lxn.InnerText = CStr(UI_HoursWorked)
        Document.SelectSingleNode("//FormOQ").AppendChild(lxn)

        ' Calculate WBF assessment and offset
        lxn = Document.CreateElement("UI_WBFAssessmentRate")
        ' The assessment rate adds the WBF and PSTU rates. Total assessment is that rate times
        ' hours, e.g. 0.023 × 1234.5 = 28.3935, written as "28.39".
        UI_WBFAssessmentRate = AddupType.DedData(iOR_WBF).Rate + AddupType.DedData(iOR_150_303_414PSTU).Rate
        lxn.InnerText = Format(UI_WBFAssessmentRate, "0.00####")
        Document.SelectSingleNode("//FormOQ").AppendChild(lxn)

        UI_TotalAssessment = (UI_WBFAssessmentRate * UI_HoursWorked)
        lxn = Document.CreateElement("UI_TotalAssessment")
        lxn.InnerText = Format(UI_TotalAssessment, "0.00")
        Document.SelectSingleNode("//FormOQ").AppendChild(lxn)

        UI_AssessmentPrepaid = PrepaidTaxByAnchor(cEnum.DpoAnchor.OR_FormOQ, cEnum.DpoLineAnchor.OR_WBFAssessment, "OR", MaxRows)
        lxn = Document.CreateElement("UI_AssessmentPrepaid")
        lxn.InnerText = Format(UI_AssessmentPrepaid, "0.00")
        Document.SelectSingleNode("//FormOQ").AppendChild(lxn)

        ' Prepaid assessment is subtracted and a negative result is written as "0.00". For
        ' example, 28.3935 less 30.00 prepaid is −1.6065, so nothing is due. FillSummaryLines
        ' later reads this node into the total payment.
        UI_TotalAssessment = UI_TotalAssessment - UI_AssessmentPrepaid
        lxn = Document.CreateElement("UI_TotalAssessmentDue")
        If UI_TotalAssessment < 0 Then
            lxn.InnerText = "0.00"
        Else
            lxn.InnerText = Format(UI_TotalAssessment, "0.00")
        End If
        Document.SelectSingleNode("//FormOQ").AppendChild(lxn)

        lxn = Document.CreateElement("UI_TotalPaymentDue")
        ' Placeholder only. FillSummaryLines writes the real total payment due.
        lxn.InnerText = "0.00"
        Document.SelectSingleNode("//FormOQ").AppendChild(lxn)

        ' Calculate withholdings paid for each of the three months of the quarter
        dblMonth1 = 0
        dblMonth2 = 0
        dblMonth3 = 0
        dblQuarter = 0

        For iMonth = 1 To 3
            ' The month number is built from MaxRows as a zero-based quarter, so MaxRows 2 gives
            ' months 7, 8 and 9. The query below matches on this month number through DatePart,
            ' within DateStart2 and DateEnd2.
            lngTmp = MaxRows * 3 + iMonth

            AppState.Session2.CompanyFormats.Cmd.CommandText = "SELECT SUM(Amount) AS Total FROM aPy " & _
              "LEFT JOIN aPyDed ON aPy.Id = aPyDed.IdPy " & _
              "WHERE DatePart('m',PayDate) = " & lngTmp & " AND (aPy.PayDate BETWEEN #" & _
              cGen.SqlDate(DateStart2) & "# AND #" & cGen.SqlDate(DateEnd2) & "#) AND aPy.Status = " & _
              cEnum.PyStatus.Complete & " AND (aPyDed.IdCoDed = " & iOR_150_303_414 & " OR aPyDed.IdCoDed = " & iOR_150_303_414Trvstn & _
              " OR aPyDed.IdCoDed = " & iOR_150_303_414LaneCounty & ")"

            ' SUM returns DBNull when no rows match, and that month then stays 0. Otherwise
            ' ExecuteScalar runs again to read the sum, which is added to the quarter total.
            If Not IsDBNull(AppState.Session2.CompanyFormats.Cmd.ExecuteScalar) Then
                Select Case iMonth
                    Case 1
                        dblMonth1 = AppState.Session2.CompanyFormats.Cmd.ExecuteScalar
                        dblQuarter = dblQuarter + dblMonth1
                    Case 2
                        dblMonth2 = AppState.Session2.CompanyFormats.Cmd.ExecuteScalar
                        dblQuarter = dblQuarter + dblMonth2
                    Case 3
                        dblMonth3 = AppState.Session2.CompanyFormats.Cmd.ExecuteScalar
                        dblQuarter = dblQuarter + dblMonth3
                End Select

            End If

        Next iMonth

        ' Add the Withholding Summary element
        lxn = Document.CreateElement("UI_WithholdingSummary")

        lxe = Document.CreateElement("Month1")
        lxe.InnerText = Format(dblMonth1, "0.00")
        lxn.AppendChild(lxe)

        lxe = Document.CreateElement("Month2")
        lxe.InnerText = Format(dblMonth2, "0.00")
        lxn.AppendChild(lxe)

        lxe = Document.CreateElement("Month3")
        lxe.InnerText = Format(dblMonth3, "0.00")
        lxn.AppendChild(lxe)

        lxe = Document.CreateElement("Total")
        lxe.InnerText = Format(dblQuarter, "0.00")
        lxn.AppendChild(lxe)

        Document.SelectSingleNode("//FormOQ").AppendChild(lxn)

        ' Calculate WBF offset, fund
        W = AddupType.DedData(iOR_150_303_414ORFF_PFMLMSAccountOffset).Rate
        ' Rate W is treated as a percentage, so the offset is Pot × W / 100. For example, Pot
        ' 50000.00 at W 0.09 gives 45.00, and a UI Amount of 1200.00 leaves 1155.00 for the trust
        ' fund.
        dblWorkerBenefitFund = (AddupType.DedData(iOR_OQ).Pot * W) / 100

        lxn = Document.CreateElement("UI_TaxOffsetRate")
        ' The escaped percent sign appends a literal "%" without scaling by 100, so 0.09 prints as
        ' "0.09%".
        lxn.InnerText = Format(W, "#0.00####\%")
        Document.SelectSingleNode("//FormOQ").AppendChild(lxn)

        lxn = Document.CreateElement("UI_TaxOffsetAmount")
        lxn.InnerText = Format(dblWorkerBenefitFund, "0.00")
        Document.SelectSingleNode("//FormOQ").AppendChild(lxn)

        lxn = Document.CreateElement("UI_TrustFundAmount")
        lxn.InnerText = Format(AddupType.DedData(iOR_OQ).Amount - dblWorkerBenefitFund, "0.00")
        Document.SelectSingleNode("//FormOQ").AppendChild(lxn)

        ' Initalize optional values
        lxn = Document.CreateElement("MonthlyFiler")
        ' These option nodes start empty. FillSummaryLines fills them from the setup settings on
        ' every run.
        lxn.InnerText = ""
        Document.SelectSingleNode("//FormOQ").AppendChild(lxn)

        lxn = Document.CreateElement("IncludeOffset")
        lxn.InnerText = ""
        Document.SelectSingleNode("//FormOQ").AppendChild(lxn)

        lxn = Document.CreateElement("ExcludeTriMet")
        lxn.InnerText = ""
        Document.SelectSingleNode("//FormOQ").AppendChild(lxn)

        lxn = Document.CreateElement("ExcludeLane")
        lxn.InnerText = ""
        Document.SelectSingleNode("//FormOQ").AppendChild(lxn)

        lxn = Document.CreateElement("MagMediaFiler")
        lxn.InnerText = ""
        Document.SelectSingleNode("//FormOQ").AppendChild(lxn)


        ' ***********************************************************************
        ' Unit Schedule B
        ' ***********************************************************************
        ' Add the Schedule B element
        lxn_PiaContractor = Document.CreateElement("ScheduleB")
        Document.DocumentElement.AppendChild(lxn_PiaContractor)

        ' decArray holds three month columns (0–2) and day rows 0–31. Row 0 is never filled
        ' because PayDate.Day starts at 1.
        ReDim decArray(2, 31)
        ReDim decMonthTotal(3)

        ' Instantiate command object
        AppState.Session2.CompanyFormats.Cmd.CommandText = _
           "SELECT aPy.PayDate, aPyDed.Amount FROM aPy " & _
           "INNER JOIN aPyDed on aPy.Id = aPyDed.IdPy " & _
           "WHERE aPy.Status = " & cEnum.PyStatus.Complete & " AND aPy.PayDate BETWEEN #" & _
           cGen.SqlDate(DateStart2) & "# AND #" & cGen.SqlDate(DateEnd2) & "# AND (aPyDed.IdCoDed = " & iOR_150_303_414 & _
           " OR aPyDed.IdCoDed = " & iOR_150_303_414Trvstn & " OR aPyDed.IdCoDed = " & iOR_150_303_414LaneCounty & ")"

        oledbdr_Wages = AppState.Session2.CompanyFormats.Cmd.ExecuteReader

        While oledbdr_Wages.Read
            ' Store the amount and pay date
            UI_WorkerBenefitFundWages = CType(oledbdr_Wages("Amount"), Decimal)

            ' The day of the pay date picks the row, so two pays on the same day add into one
            ' cell.
            iRow = CType(oledbdr_Wages("PayDate"), Date).Day

            ' Retrieve the month for the pay data
            lngTmp = CType(oledbdr_Wages("PayDate"), Date).Month - (MaxRows * 3) - 1

            ' Increment the grand total
            decGrandTotal = decGrandTotal + UI_WorkerBenefitFundWages

            ' Add the amount to the day in the appropriate month of the array
            decArray(lngTmp, iRow) = decArray(lngTmp, iRow) + UI_WorkerBenefitFundWages

            ' Add the amount to the appropriate month total
            decMonthTotal(lngTmp) = decMonthTotal(lngTmp) + UI_WorkerBenefitFundWages

        End While

        oledbdr_Wages.Close()

        ' Each column becomes a Month1–Month3 element with Day1–Day31 children and a Total. The
        ' days with no pays are written as "0.00".
        For iColumn = 0 To 2
            ' Add and populate the Month element
            lxn = Document.CreateElement("Month" & CStr(iColumn + 1))
            Document.SelectSingleNode("//ScheduleB").AppendChild(lxn)

            For iRow = 1 To 31
                ' Add and populate the Day element
                lxn = Document.CreateElement("Day" & CStr(iRow))
                lxn.InnerText = Format(decArray(iColumn, iRow), "0.00")
                Document.SelectSingleNode("//ScheduleB/Month" & CStr(iColumn + 1)).AppendChild(lxn)

            Next iRow

            ' Add the month total
            lxn = Document.CreateElement("Total")
            lxn.InnerText = Format(decMonthTotal(iColumn), "0.00")
            Document.SelectSingleNode("//ScheduleB/Month" & CStr(iColumn + 1)).AppendChild(lxn)

        Next iColumn

        ' The quarterly total adds the three month totals only, ignoring index 3 of decMonthTotal.
        lxn = Document.CreateElement("QuarterlyTotal")
        lxn.InnerText = Format(decMonthTotal(0) + decMonthTotal(1) + decMonthTotal(2), "0.00")
        Document.SelectSingleNode("//ScheduleB").AppendChild(lxn)

        ' Add the page element
        lxe = Document.CreateElement("Page")
        lxe.SetAttribute("Number", "1")
        lxn = Document.CreateElement("PageType")
        lxn.InnerText = "Primary"
        lxe.AppendChild(lxn)
        Document.DocumentElement.AppendChild(lxe)

        ' WriteWageListPages creates the WageList element. LastPage is then read back from it and
        ' parsed as an integer, so it must be present.
        Me.WriteWageListPages(2)

        LastPage2 = CType(Document.SelectSingleNode("//WageList/LastPage").InnerText, _
          Integer)

        ' The wage-list page count is kept here because FillSummaryLines overwrites LastPage2 each
        ' time it runs and needs this original count.
        m_WageListPages = LastPage2

        ' Running FillSummaryLines last fills the setting-driven nodes for the first display.
        FillSummaryLines()

    End Sub

    ''' <summary>
    ''' Reads FormOQ nodes created by BuildReportXml23, so it must run after that method. If a node
    ''' is missing, SelectSingleNode returns Nothing and reading InnerText fails. The nodes hold
    ''' "0.00"-style text that CType converts back to Decimal.
    ''' </summary>
    Public Sub FillSummaryLines()
        ' ********************************************************************************************************************************
        ' Set values that can be changed by the setup screen.
        ' ********************************************************************************************************************************
        Dim lclUI_TaxA As Decimal
        Dim lclUI_TaxB As Decimal
        Dim lclUI_TaxC As Decimal
        Dim lclUI_TaxD As Decimal
        Dim lclUI_TotalAssessmentDue As Decimal
        Dim lclUI_TotalTaxDue As Decimal
        Dim magMediaLastPage As Integer
        Dim TempString As String = ""

        lclUI_TaxA = CType(Document.SelectSingleNode("//FormOQ/UI_TaxA").InnerText, Decimal)
        lclUI_TaxB = CType(Document.SelectSingleNode("//FormOQ/UI_TaxB").InnerText, Decimal)
        lclUI_TaxC = CType(Document.SelectSingleNode("//FormOQ/UI_TaxC").InnerText, Decimal)
        lclUI_TaxD = CType(Document.SelectSingleNode("//FormOQ/UI_TaxD").InnerText, Decimal)

        ' Subtract prepaid taxes
        lclUI_TaxA = lclUI_TaxA - CType(Document.SelectSingleNode("//FormOQ/UI_PrePaidA").InnerText, Decimal)
        lclUI_TaxB = lclUI_TaxB - CType(Document.SelectSingleNode("//FormOQ/UI_PrePaidB").InnerText, Decimal)
        lclUI_TaxC = lclUI_TaxC - CType(Document.SelectSingleNode("//FormOQ/UI_PrePaidC").InnerText, Decimal)
        lclUI_TaxD = lclUI_TaxD - CType(Document.SelectSingleNode("//FormOQ/UI_PrePaidD").InnerText, Decimal)

        ' Get the penalty and insert this value into the penalty and interest node
        lclUI_TotalAssessmentDue = CType(Me.ReadSetting("Penalty", "0.00"), Decimal)
        Document.SelectSingleNode("//FormOQ/UI_PenaltyAndInterest").InnerText = Format(lclUI_TotalAssessmentDue, "0.00")

        ' Handle penalties on individual taxes
        If lclUI_TaxA + lclUI_TotalAssessmentDue < 0 Then
            Document.SelectSingleNode("//FormOQ/UI_TotalTaxDueA").InnerText = "0.00"
        Else
            Document.SelectSingleNode("//FormOQ/UI_TotalTaxDueA").InnerText = _
              Format(lclUI_TaxA + lclUI_TotalAssessmentDue, "0.00")
        End If

        ' Handle individual taxes
        If lclUI_TaxB < 0 Then
            Document.SelectSingleNode("//FormOQ/UI_TotalTaxDueB").InnerText = "0.00"
        Else
            Document.SelectSingleNode("//FormOQ/UI_TotalTaxDueB").InnerText = _
              Format(lclUI_TaxB, "0.00")
        End If

        ' Handle individual taxes
        If lclUI_TaxC < 0 Then
            Document.SelectSingleNode("//FormOQ/UI_TotalTaxDueC").InnerText = "0.00"
        Else
            Document.SelectSingleNode("//FormOQ/UI_TotalTaxDueC").InnerText = _
              Format(lclUI_TaxC, "0.00")
        End If

        ' Handle individual taxes
        If lclUI_TaxD < 0 Then
            Document.SelectSingleNode("//FormOQ/UI_TotalTaxDueD").InnerText = "0.00"
        Else
            Document.SelectSingleNode("//FormOQ/UI_TotalTaxDueD").InnerText = _
              Format(lclUI_TaxD, "0.00")
        End If

        ' Calculate total taxes after prepaid taxes are subtracted.
        ' Penalty and interest on UI wages paid are included. 
        ' Only total positive values
        lclUI_TotalTaxDue = 0
        ' A negative line is left out of the total rather than offsetting the others. With A at
        ' −30.00 and B at 100.00, the total so far is 100.00.
        If lclUI_TaxA + lclUI_TotalAssessmentDue > 0 Then
            lclUI_TotalTaxDue = lclUI_TotalTaxDue + (lclUI_TaxA + lclUI_TotalAssessmentDue)
        End If

        If lclUI_TaxB > 0 Then lclUI_TotalTaxDue = lclUI_TotalTaxDue + lclUI_TaxB
        If lclUI_TaxC > 0 Then lclUI_TotalTaxDue = lclUI_TotalTaxDue + lclUI_TaxC
        If lclUI_TaxD > 0 Then lclUI_TotalTaxDue = lclUI_TotalTaxDue + lclUI_TaxD

        ' Get total assessment due
        lclUI_TotalTaxDue = lclUI_TotalTaxDue + CType(Document.SelectSingleNode("//FormOQ/UI_TotalAssessmentDue").InnerText, Decimal)

        If lclUI_TotalTaxDue < 0 Then
            Document.SelectSingleNode("//FormOQ/UI_TotalPaymentDue").InnerText = "0.00"
        Else
            Document.SelectSingleNode("//FormOQ/UI_TotalPaymentDue").InnerText = Format(lclUI_TotalTaxDue, "0.00")

        End If

        ' Get possible magmedia file
        TempString = Me.ReadSetting("MagMedia", "False")
        If TempString = "True" Then
            magMediaLastPage = 2
        Else
            magMediaLastPage = m_WageListPages
        End If

        ' Set MagMediaFiler node
        Document.SelectSingleNode("//FormOQ/MagMediaFiler").InnerText = TempString

        ' Get monthly schedule
        TempString = Me.ReadDefaultSetting("Monthly", "True")
        ' A value other than "True" adds one page. For example, 5 wage-list pages with mag media
        ' off and Monthly "False" set LastPage2 to 6.
        If TempString = "True" Then
            LastPage2 = magMediaLastPage
        Else
            LastPage2 = magMediaLastPage + 1
        End If

        ' Set MonthlyFiler node
        Document.SelectSingleNode("//FormOQ/MonthlyFiler").InnerText = TempString

        ' Get possible offset
        TempString = Me.ReadSetting("Offset", True)

        ' Set IncludeOffset node
        Document.SelectSingleNode("//FormOQ/IncludeOffset").InnerText = TempString

        ' Set ExcludeTriMet node
        TempString = Me.ReadDefaultSetting("TriMet", "False")
        Document.SelectSingleNode("//FormOQ/ExcludeTriMet").InnerText = TempString

        ' Set ExcludeLane node
        TempString = Me.ReadDefaultSetting("Lane", "False")
        Document.SelectSingleNode("//FormOQ/ExcludeLane").InnerText = TempString

    End Sub

    ''' <summary>
    ''' Sums the Amount of payment lines linked to one deposit-line anchor of one deposit anchor and
    ''' state, counting only payments with Final status and the given QuarterApply. BuildReportXml23
    ''' passes MaxRows as the quarter.
    ''' </summary>
    Private Function PrepaidTaxByAnchor( _
    ByVal anchor As cEnum.DpoAnchor, _
    ByVal lineAnchor As cEnum.DpoLineAnchor, _
    ByVal stateCode As String, _
    ByVal quarter As Integer _
    ) As Decimal
        ' ********************************************************************************************************************************
        '   Returns the final prepaid tax of a deposit line for the quarter
        ' ********************************************************************************************************************************
        Dim value As Decimal

        ' The shared command is also used by this class's other queries, which have no parameters.
        ' It is cleared before and after so no leftover parameter reaches them.
        AppState.Session2.CompanyFormats.Cmd.Parameters.Clear()
        ' OleDb binds parameters by position, so this single value fills the one "?" in the SQL
        ' and its name is not matched.
        AppState.Session2.CompanyFormats.Cmd.Parameters.AddWithValue("@TaxState", stateCode)

        AppState.Session2.CompanyFormats.Cmd.CommandText = _
          "SELECT Sum([Amount]) AS Total FROM aCoDpoLine " & _
          "INNER JOIN (aCoDpo INNER JOIN (aPmt INNER JOIN aPmtLine ON aPmt.Id = aPmtLine.IdPmt) " & _
          "ON aCoDpo.Id = aPmt.IdCoDpo) ON aCoDpoLine.Id = aPmtLine.IdCoDpoLine " & _
          "WHERE aPmt.Status = " & cEnum.PmtStatus.Final & " AND aCoDpo.Anchor = " & anchor & _
          " AND aCoDpo.TaxState = ?" & _
          " AND aCoDpoLine.Anchor = " & lineAnchor & _
          " AND aPmt.QuarterApply = " & quarter

        ' Sum over no rows gives DBNull, which becomes 0. The query then runs a second time to
        ' read a non-null sum.
        If IsDBNull(AppState.Session2.CompanyFormats.Cmd.ExecuteScalar) Then
            value = 0
        Else
            value = CType(AppState.Session2.CompanyFormats.Cmd.ExecuteScalar, Decimal)
        End If

        AppState.Session2.CompanyFormats.Cmd.Parameters.Clear()

        Return value

    End Function


End Class

End Namespace
