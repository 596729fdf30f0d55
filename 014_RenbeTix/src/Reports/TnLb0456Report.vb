' Builds the TN quarterly premium and wage report as XML through the shared wage-list base class,
' adding the TN_JSF deduction's rate and amount to the state data. Generate and
' GenerateWithOptions lead to BuildXml. BuildXml fills the payroll addup, runs the common base
' steps, appends placeholder amount nodes under UIData and writes the wage-list pages, then calls
' UpdateTotals. UpdateTotals also runs again after the setup dialog is confirmed. It turns the tax
' amounts and stored settings into a remittance figure, and into a total due that also includes
' any outstanding debit or credit.
Imports RenbeTix
Imports RenbeTix.Support

Namespace Reports
    Friend Class TnLb0456Report
        Inherits WageListReportBase

#Region " Declarations "
        ''' <summary>
        ''' Shared values used by the constructor and the static lookups; gsResource is both the
        ''' help topic and the report id.
        ''' </summary>
        Private Shared gsReportName As String = "TN LB-0456/0851 Quarterly Premium Report " & _
            "and Wage Report"
        ''' <summary>
        ''' Read by HasPermission and copied into CanChangeLayout, which decides whether Generate
        ''' and GenerateWithOptions build the XML.
        ''' </summary>
        Private Shared ghPermission As cEnum.UserPermission = _
            cEnum.UserPermission.Reports_AccountingReports
        Private Shared gsResource As String = "RpTX_TN_LB0456"
#End Region

#Region " Interfaces "

        Public Sub New()

            Const fsPROC_NAME As String = "NEW"

            ' Base-class options fixed at construction: quarterly dates, sorting and filtering,
            ' and 9 employees on the first page and 24 on each later page.
            ' IncludeMonthlyEmployment, IncludeExcessWages and IncludeTaxableWages are turned on.
            Me.Identifier2 = cEnum.RpIdentifier.TN_LB0456
            Me.ReportTitle = gsReportName
            Me.State2 = "TN"
            Me.HelpTopic = gsResource
            Me.IsForm = True
            Me.CanChangeLayout = AppState.Session.Permissions.Checked(ghPermission)
            Me.AllowableDates2 = cEnum.RpAllowableDates.Frequency_Quarterly
            Me.DefaultDates2 = cEnum.RpDefaultDates.Frequency_Quarterly
            Me.IsSorted = True
            Me.IsBusy = True
            Me.IsFiltered = True
            Me.FirstPageEmployeeLimit = 9
            Me.OtherPageEmployeeLimit = 24
            Me.IncludeMonthlyEmployment = True
            Me.IncludeExcessWages = True
            Me.IncludeTaxableWages = True

            Call Me.ApplyPrinterSettings(True, False, "**", 0)    'Initialize common report settings

        End Sub
#End Region

#Region " Interface Functions "

        Public Shared Function GetTitle() As String
            Const fsPROC_NAME As String = _
                "GetTitle"

            Return (gsReportName)
        End Function

        Public Shared Function HasPermission() As Boolean
            Const fsPROC_NAME As String = _
                "HasPermission"

            Return (AppState.Session.Permissions.Checked(ghPermission))
        End Function

        Public Shared Function GetReportId() As String
            Const fsPROC_NAME As String = _
                "GetReportId"

            Return (gsResource)
        End Function

        ''' <summary>
        ''' Prompts for dates and then shows the setup dialog. Its result is ignored here, and no
        ''' rebuild or retotal follows.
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

            ' On OK only the totals are recomputed and the display refreshed; the document is not
            ' rebuilt. The form is disposed whatever the result.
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
        ''' Without the permission the report is reset and shown as it is. Otherwise dates are
        ''' prompted and the XML is built, and cancelling pops the current form from the session
        ''' stack.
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
        ''' Dates and printer settings are applied before BuildXml so the addup covers the given
        ''' range. rbLast True saves the report, otherwise it is printed.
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
#End Region

#Region " Public and Private Functions "

        Public Sub BuildXml()
            Const fsPROC_NAME As String = _
              "BuildXml"

            ' The addup for the period must exist before LoadEmployees and the base steps, and it
            ' supplies the TN_JSF figures below.
            Me.AddupType = AddupCalculator.BuildPayrollAddup(Me.DateStart2, Me.DateEnd2, False, True)

            Call Me.LoadEmployees()
            Call Me.BuildReportXml()
            Call Me.AddTaxStateElement()
            Call Me.WriteLayoutXml()
            Call Me.AddOutputTypes(True, True, False)
            Call Me.AppendCompanyElement()
            ' No preparer element is appended for this report. The sequence ends with AddUiData,
            ' which creates the UIData node every append below depends on.
            Call Me.AppendSignatoryElement()
            Call Me.AddReportPeriod()
            Call Me.AddEmployeeCounts()
            Call Me.AddUiData()

            'Start adding state xml data.

            Dim xnNode As Xml.XmlElement
            Dim intJSFRate As Integer

            'Placing Job Skills Fee Rate And Tax Due into XML.
            intJSFRate = Deduction.FindIdByAnchor(cEnum.DedAnchor.TN_JSF, "TN")

            ' The TN_JSF id, found by anchor for state TN, keys DedData. The rate keeps two to six
            ' decimals, so 0.0015 prints as 0.0015.
            xnNode = Me.Document.CreateElement("UI_JobSkillsFeeRate")
            xnNode.InnerText = Me.AddupType.DedData(intJSFRate).Rate.ToString("0.00####")
            Me.Document.SelectSingleNode("//UIData").AppendChild(xnNode)
            xnNode = Me.Document.CreateElement("UI_JobSkillsFeeTaxDue")
            xnNode.InnerText = Me.AddupType.DedData(intJSFRate).Amount.ToString("0.00")
            Me.Document.SelectSingleNode("//UIData").AppendChild(xnNode)

            ' Interest, JSF interest, penalty, debit-or-credit, total due and remittance start at
            ' 0.00 so UpdateTotals can locate and overwrite them.
            xnNode = Me.Document.CreateElement("UI_Interest")
            xnNode.InnerText = "0.00"
            Me.Document.SelectSingleNode("//UIData").AppendChild(xnNode)

            xnNode = Me.Document.CreateElement("UI_JSFInterest")
            xnNode.InnerText = "0.00"
            Me.Document.SelectSingleNode("//UIData").AppendChild(xnNode)

            xnNode = Me.Document.CreateElement("UI_Penalty")
            xnNode.InnerText = "0.00"
            Me.Document.SelectSingleNode("//UIData").AppendChild(xnNode)

            xnNode = Me.Document.CreateElement("UI_DebitOrCredit")
            xnNode.InnerText = "0.00"
            Me.Document.SelectSingleNode("//UIData").AppendChild(xnNode)

            xnNode = Me.Document.CreateElement("UI_TotalDue")
            xnNode.InnerText = "0.00"
            Me.Document.SelectSingleNode("//UIData").AppendChild(xnNode)

            xnNode = Me.Document.CreateElement("UI_Remittance")
            xnNode.InnerText = "0.00"
            Me.Document.SelectSingleNode("//UIData").AppendChild(xnNode)

            'Determine if there will be continuation pages.
            Call Me.WriteWageListPages(2)

            ' No Page element is added in this method before the wage-list pages are written. The
            ' last page number is read back from WageList/LastPage.
            Me.LastPage2 = CInt(Me.Document.SelectSingleNode("//WageList/LastPage").InnerText)

            Call Me.UpdateTotals()
        End Sub

        ''' <summary>
        ''' Remittance is UI_TaxDue + UI_JobSkillsFeeTaxDue + Interest + JSF Interest + Penalty, and
        ''' total due adds the outstanding debit minus credit. For example, 300.00 + 6.00 + 4.00 +
        ''' 1.00 + 9.00 gives 320.00. Debit 50.00 and credit 80.00 then give 290.00. UI_TaxDue is
        ''' not created in this class and must already be in the document.
        ''' </summary>
        Public Sub UpdateTotals()
            Const fsPROC_NAME As String = _
             "UpdateTotals"

            'Accumulate the total value for box TOTAL DUE
            Dim ldWork As Decimal
            Dim lPeriodValue As Decimal

            ldWork = CDec(Me.Document.SelectSingleNode("//UIData/UI_TaxDue").InnerText)

            ldWork += CDec(Me.Document.SelectSingleNode("//UIData/UI_JobSkillsFeeTaxDue").InnerText)

            ' Settings default to 0 when absent. CDec raises a conversion error on non-numeric
            ' text.
            lPeriodValue = CDec(Me.ReadSetting("Interest", "0"))

            ldWork += lPeriodValue

            Me.Document.SelectSingleNode("//UIData/UI_Interest").InnerText = lPeriodValue.ToString("0.00")

            lPeriodValue = CDec(Me.ReadSetting("JSF Interest", "0"))

            ldWork += lPeriodValue

            Me.Document.SelectSingleNode("//UIData/UI_JSFInterest").InnerText = lPeriodValue.ToString("0.00")

            lPeriodValue = CDec(Me.ReadSetting("Penalty", "0"))

            ldWork += lPeriodValue

            Me.Document.SelectSingleNode("//UIData/UI_Penalty").InnerText = lPeriodValue.ToString("0.00")

            ' Remittance is written before the outstanding balance is added, so it covers only the
            ' period's amounts plus interest and penalty.
            Me.Document.SelectSingleNode("//UIData/UI_Remittance").InnerText = ldWork.ToString("0.00")

            'Amount from Setup Screen => 'Outstanding Debit' - 'Outstanding Credit'
            lPeriodValue = CDec(Me.ReadSetting("Outstanding Debit", "0"))
            ' A credit larger than the debit gives a negative value here, which lowers total due
            ' below the remittance.
            lPeriodValue -= CDec(Me.ReadSetting("Outstanding Credit", "0"))

            ldWork += lPeriodValue

            Me.Document.SelectSingleNode("//UIData/UI_DebitOrCredit").InnerText = lPeriodValue.ToString("0.00")

            ' Total due is the remittance plus the net outstanding balance.
            Me.Document.SelectSingleNode("//UIData/UI_TotalDue").InnerText = ldWork.ToString("0.00")

        End Sub
#End Region

    End Class
End Namespace
