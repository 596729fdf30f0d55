' Builds the SD quarterly contribution, investment fee and wage report as XML through the shared
' wage-list base class. BuildXml writes its own OutputTypes and OutputOptions sections instead of
' calling the base helper. It then runs the common base steps and adds the SUI and SD_IF deduction
' figures, placeholder amount nodes and a MultipleLocations node under UIData. After that it
' writes page 1 and the wage-list pages. UpdateTotals fills the adjustment, interest, penalty,
' total and MultipleLocations nodes from stored settings. It runs at the end of BuildXml and again
' after the setup dialog is confirmed, so it depends on those nodes having been created first.
Imports RenbeTix
Imports RenbeTix.Support

Namespace Reports
    Friend Class SdUid21Report
        Inherits WageListReportBase

#Region " Declarations "
        ''' <summary>
        ''' Shared values used by the constructor and the static lookups; gsResource serves as both
        ''' the help topic and the report id.
        ''' </summary>
        Private Shared gsReportName As String = "SD DOL UID-21 Employer's Quarterly " & _
             "Contribution, Investment Fee, and Wage Report"
        ''' <summary>
        ''' Checked by HasPermission and copied into CanChangeLayout, which Generate and
        ''' GenerateWithOptions use to decide whether to build the XML.
        ''' </summary>
        Private Shared ghPermission As cEnum.UserPermission = cEnum.UserPermission.Reports_AccountingReports
        Private Shared gsResource As String = "RpTX_SD_UID21"
#End Region

#Region " Interfaces "

        Public Sub New()
            Const fsPROC_NAME As String = _
                "NEW"

            ' Sets the base-class options before generation: quarterly dates, filtering and
            ' sorting, and a wage list of 10 employees on the first page and 15 on each
            ' continuation page. IncludeExcessWages and IncludeTaxableWages are turned on.
            Me.Identifier2 = cEnum.RpIdentifier.SD_UID21
            Me.ReportTitle = gsReportName
            Me.State2 = "SD"
            Me.HelpTopic = gsResource
            Me.IsForm = True
            Me.CanChangeLayout = AppState.Session.Permissions.Checked(ghPermission)
            Me.AllowableDates2 = cEnum.RpAllowableDates.Frequency_Quarterly
            Me.DefaultDates2 = cEnum.RpDefaultDates.Frequency_Quarterly
            Me.IsFiltered = True
            Me.IsSorted = True
            Me.IsBusy = True
            Me.FirstPageEmployeeLimit = 10
            Me.OtherPageEmployeeLimit = 15
            Me.IncludeExcessWages = True
            Me.IncludeTaxableWages = True

            Call Me.ApplyPrinterSettings(True, False, "**", 0)    'Initialize common report settings
        End Sub
#End Region

#Region "Interface Functions "

        Public Shared Function GetTitle() As String
            Const fsPROC_NAME As String = _
                "GetTitle"

            Return (gsReportName)
        End Function

        Public Shared Function HasPermission() As Boolean
            Const fsPROC_NAME As String = "HasPermission"

            Return (AppState.Session.Permissions.Checked(ghPermission))
        End Function

        Public Shared Function GetReportId() As String
            Const fsPROC_NAME As String = _
                "GetReportId"

            Return (gsResource)
        End Function

        ''' <summary>
        ''' Asks for dates and, if they are confirmed, opens the setup dialog. Its result is not
        ''' checked, and the report is neither built nor retotalled here.
        ''' </summary>
        Public Sub ShowSetup()
            Const fsPROC_NAME As String = _
                "ShowSetup"

            'Set the form
            If (Me.PromptDates("") = DialogResult.OK) Then
                Dim hForm As New frmRxTX_XX_Setup(Me.Identifier2, Me.MaxRows, Me.Period, "")

                hForm.ShowDialog()
                hForm.Dispose()
            End If

        End Sub

        'Handles the click setup event from the display form.
        Private Sub pr_FormDisplay_ClickSetup() Handles bf_Display.ClickSetup
            'Detect 'Click to Setup' event in order to display setup form.

            Const fsPROC_NAME As String = _
               "pr_FormDisplay_ClickSetup"

            ' The dialog is built from the report's current identifier, row limit and period.
            Dim hForm As New frmRxTX_XX_Setup(Me.Identifier2, Me.MaxRows, Me.Period, "")

            'Launch Setup Form and look for OK
            If (hForm.ShowDialog() = DialogResult.OK) Then
                'Update the totals
                Call Me.UpdateTotals()

                Call Me.ShowDisplayWindow(False)
            End If
            Call hForm.Dispose()
        End Sub

        ''' <summary>
        ''' Without the permission the report is only reset and displayed. Otherwise the XML is
        ''' built once dates are confirmed, and a cancelled date prompt leaves through the session
        ''' form stack.
        ''' </summary>
        Public Sub Generate()
            'Checks permission of user to view print preview

            Const fsPROC_NAME As String = _
               "Generate"

            If (Me.CanChangeLayout = False) Then
                Call Me.ResetReport()

                Call Me.ShowDisplayWindow(True)
            ElseIf (Me.PromptDates("") = DialogResult.OK) Then
                Call Me.BuildXml()

                Call Me.ShowDisplayWindow(True)
            Else
                'Exit report and pop the print preview from the stack
                Call AppState.Session.FormStack.Pop()
            End If
        End Sub


        ''' <summary>
        ''' Batch path with no prompts. Dates and printer settings are applied before BuildXml so
        ''' the addup covers the requested range. rbLast True saves the report, otherwise it is
        ''' printed.
        ''' </summary>
        Public Sub GenerateWithOptions(ByVal rdStartDate As DateTime, _
                                       ByVal rdEndDate As DateTime, _
                                       ByVal rsDescription As String, _
                                       ByVal rConfiguration As Printing.PrinterSettings, _
                                       ByVal rbLast As Boolean)
            Const fsPROC_NAME As String = _
                "GenerateWithOptions"

            '   PARM rdStartDate   - date report must start on.
            '   PARM rdEndDate     - Specific date the report will end on.
            '   PARM rConfiguration - This is the User setting list (Such as Printer, Number of Copies Language etc.. . . )

            If (Me.CanChangeLayout = False) Then
                Call Me.ResetReport()
            Else
                'Load data for the report
                Call Me.SetDatesAndPrinter(rdStartDate, _
                                           rdEndDate, _
                                           rsDescription, _
                                           rConfiguration)

                'Setup report
                Call Me.BuildXml()
            End If

            If (rbLast = True) Then
                Call Me.SaveReport()
            Else
                Call Me.PrintReport()
            End If
        End Sub

        Public Sub BuildXml()
            Const fsPROC_NAME As String = _
             "BuildXml"

            Cursor.Current = Cursors.WaitCursor

            ' The addup must exist before LoadEmployees and the base steps, and it supplies the
            ' SUI and SD_IF amounts read below.
            Me.AddupType = AddupCalculator.BuildPayrollAddup(Me.DateStart2, Me.DateEnd2, False, True)

            Call Me.LoadEmployees()
            Call Me.BuildReportXml()

            'Start adding state xml data.

            Dim intIFDed As Integer
            Dim intSUIDed As Integer
            Dim intTotalContrInvFee As Decimal
            Dim xnPageNode As Xml.XmlElement
            Dim xnNode As Xml.XmlElement
            Dim xnOutput As Xml.XmlElement

            'Output types
            xnNode = Me.Document.CreateElement("OutputTypes")

            ' Three output choices are offered, each with one form per page. Type 1 carries Tabs
            ' 111, and fill-in types 2 and 3 carry Tabs 100.
            xnOutput = Me.Document.CreateElement("Output")
            xnOutput.SetAttribute("Type", "1")
            xnOutput.SetAttribute("Tabs", "111")
            xnOutput.SetAttribute("FormsPerPage", "1")
            xnOutput.InnerText = "Print the report as a worksheet on plain-paper"
            xnNode.AppendChild(xnOutput)

            xnOutput = Me.Document.CreateElement("Output")
            xnOutput.SetAttribute("Type", "2")
            xnOutput.SetAttribute("Tabs", "100")
            xnOutput.SetAttribute("FormsPerPage", "1")
            xnOutput.InnerText = "Fill-in the data on an existing blank form"
            xnNode.AppendChild(xnOutput)

            xnOutput = Me.Document.CreateElement("Output")
            xnOutput.SetAttribute("Type", "3")
            xnOutput.SetAttribute("Tabs", "100")
            xnOutput.SetAttribute("FormsPerPage", "1")
            xnOutput.InnerText = "Fill-in the data on an existing preaddressed form"
            xnNode.AppendChild(xnOutput)

            Me.Document.DocumentElement.AppendChild(xnNode)

            'Output options
            xnNode = Me.Document.CreateElement("OutputOptions")

            ' Option values are stored as the text CStr gives for a Boolean, True or False.
            xnOutput = Me.Document.CreateElement("Show_DataOffsets")
            xnOutput.InnerText = CStr(True)
            xnNode.AppendChild(xnOutput)

            xnOutput = Me.Document.CreateElement("Show_FormOffsets")
            xnOutput.InnerText = CStr(False)
            xnNode.AppendChild(xnOutput)

            xnOutput = Me.Document.CreateElement("Show_Shading")
            xnOutput.InnerText = CStr(False)
            xnNode.AppendChild(xnOutput)
            xnNode.AppendChild(xnOutput)

            Me.Document.DocumentElement.AppendChild(xnNode)

            ' The common base sections follow the output settings. AddUiData must run before the
            ' UIData appends below, or SelectSingleNode returns Nothing.
            Call Me.AddTaxStateElement()
            Call Me.WriteLayoutXml()
            Call Me.AppendCompanyElement()
            Call Me.AppendPreparerElement()
            Call Me.AppendSignatoryElement()
            Call Me.AddReportPeriod()
            Call Me.AddEmployeeCounts()
            Call Me.AddUiData()

            'Determine Total Contributions and Investment Fee and place into xml 
            intSUIDed = Deduction.FindIdByAnchor(cEnum.DedAnchor.SUI, "SD")
            intIFDed = Deduction.FindIdByAnchor(cEnum.DedAnchor.SD_IF, "SD")

            ' Sum of the SUI and SD_IF amounts for the period, held as a Decimal. For example,
            ' 850.00 + 42.50 gives 892.50, which becomes UI_TotalTaxDue and the starting point of
            ' UpdateTotals.
            intTotalContrInvFee = Me.AddupType.DedData(intSUIDed).Amount + Me.AddupType.DedData(intIFDed).Amount

            xnNode = Me.Document.CreateElement("UI_IF_Rate")
            ' Keeps two to six decimals, so 0.0002 prints as 0.0002 and 0.1 prints as 0.10.
            xnNode.InnerText = Me.AddupType.DedData(intIFDed).Rate.ToString("0.00####")
            Me.Document.SelectSingleNode("//UIData").AppendChild(xnNode)

            xnNode = Me.Document.CreateElement("UI_IF_Amount")
            xnNode.InnerText = Me.AddupType.DedData(intIFDed).Amount.ToString("0.00")
            Me.Document.SelectSingleNode("//UIData").AppendChild(xnNode)

            xnNode = Me.Document.CreateElement("UI_TotalTaxDue")
            xnNode.InnerText = intTotalContrInvFee.ToString("0.00") ' Contributions plus investment fee for the quarter
            Me.Document.SelectSingleNode("//UIData").AppendChild(xnNode)

            xnNode = Me.Document.CreateElement("UI_Adjustments")
            ' Adjustments, interest, both penalties and total due start at 0.00 so UpdateTotals
            ' can locate and overwrite them.
            xnNode.InnerText = "0.00"
            Me.Document.SelectSingleNode("//UIData").AppendChild(xnNode)

            xnNode = Me.Document.CreateElement("UI_Interest")
            xnNode.InnerText = "0.00"
            Me.Document.SelectSingleNode("//UIData").AppendChild(xnNode)

            xnNode = Me.Document.CreateElement("UI_LateFilingPenalty")
            xnNode.InnerText = "0.00"
            Me.Document.SelectSingleNode("//UIData").AppendChild(xnNode)

            xnNode = Me.Document.CreateElement("UI_LatePaymentPenalty")
            xnNode.InnerText = "0.00"
            Me.Document.SelectSingleNode("//UIData").AppendChild(xnNode)

            xnNode = Me.Document.CreateElement("UI_TotalDue")
            xnNode.InnerText = "0.00"
            Me.Document.SelectSingleNode("//UIData").AppendChild(xnNode)

            'Additional DATA Node
            xnNode = Me.Document.CreateElement("MultipleLocations")
            ' MultipleLocations is created empty here and gets its value from the settings in
            ' UpdateTotals.
            Me.Document.SelectSingleNode("//UIData").AppendChild(xnNode)

            'Page 1
            xnPageNode = Me.Document.CreateElement("Page")
            ' Page 1 is marked Primary before the wage-list pages are written.
            xnPageNode.SetAttribute("Number", "1")
            xnNode = Me.Document.CreateElement("PageType")
            xnNode.InnerText = "Primary"
            xnPageNode.AppendChild(xnNode)
            Me.Document.DocumentElement.AppendChild(xnPageNode)

            'Determine if there will be continuation pages.
            Call Me.WriteWageListPages(1)

            ' The last page number written by WriteWageListPages is read back as text and parsed
            ' into LastPage2.
            Me.LastPage2 = CInt(Me.Document.SelectSingleNode("//WageList/LastPage").InnerText)

            Call Me.UpdateTotals()
        End Sub

        ''' <summary>
        ''' Total due is UI_TotalTaxDue plus Adjustments, Interest, LateFilingPenalty and
        ''' LatePaymentPenalty, all added, so a negative adjustment lowers the total. For example,
        ''' 892.50 - 10.00 + 3.00 + 25.00 + 0.00 gives 910.50.
        ''' </summary>
        Public Sub UpdateTotals()
            Const fsPROC_NAME As String = _
             "UpdateTotals"

            'Accumulate the total value for box TOTAL DUE.
            Dim ldValue As Decimal
            Dim lPeriodValue As Decimal

            lPeriodValue = CDec(Me.Document.SelectSingleNode("//UIData/UI_TotalTaxDue").InnerText)

            ' Each setting defaults to 0.00 when absent and is converted with CDec, so non-numeric
            ' text raises a conversion error.
            ldValue = CDec(Me.ReadSetting("Adjustments", "0.00"))
            lPeriodValue += ldValue

            ' Each entered amount is also written to its own node, so the form shows the parts as
            ' well as the total.
            Me.Document.SelectSingleNode("//UIData/UI_Adjustments").InnerText = ldValue.ToString("0.00")

            ldValue = CDec(Me.ReadSetting("Interest", "0.00"))
            lPeriodValue += ldValue

            Me.Document.SelectSingleNode("//UIData/UI_Interest").InnerText = ldValue.ToString("0.00")

            ldValue = CDec(Me.ReadSetting("LateFilingPenalty", "0.00"))
            lPeriodValue += ldValue

            Me.Document.SelectSingleNode("//UIData/UI_LateFilingPenalty").InnerText = ldValue.ToString("0.00")

            ldValue = CDec(Me.ReadSetting("LatePaymentPenalty", "0.00"))
            lPeriodValue += ldValue

            Me.Document.SelectSingleNode("//UIData/UI_LatePaymentPenalty").InnerText = ldValue.ToString("0.00")

            Me.Document.SelectSingleNode("//UIData/UI_TotalDue").InnerText = lPeriodValue.ToString("0.00")

            ' The setting text is copied as it is, with 0 as the default.
            Me.Document.SelectSingleNode("//UIData/MultipleLocations").InnerText = Me.ReadSetting("MultipleLocations", "0")

        End Sub
#End Region

    End Class
End Namespace
