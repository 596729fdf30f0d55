' Builds and outputs a Nevada quarterly tax and wage detail form on top of a shared wage-list base
' class. The constructor fixes the form's defaults. A run either resets the report or prompts for
' a quarter, builds the XML document, and then shows, prints or saves it. BuildReportXml21 fills
' the document in a fixed order, adds contribution and penalty elements under UIData, writes the
' wage list pages and then calls UpdateTaxTotals. UpdateTaxTotals recomputes the amount due from
' UIData values and stored settings, so it runs after a build and again whenever the setup dialog
' is accepted.
Namespace Reports
Friend Class NevadaWageDetailReport

    Inherits WageListReportBase

#Region " Class Level Elements "
    Private Shared sNM_FormName As String = "NV NUCS-4072/4073 Employer Quarterly Tax and Wage Detail Reports"
    ''' <summary>
    ''' This permission sets CanChangeLayout, which decides whether a run rebuilds the document or
    ''' only resets it.
    ''' </summary>
    Private Shared nmPermission As RenbeTix.Support.cEnum.UserPermission = RenbeTix.Support.cEnum.UserPermission.FL_DE3_Wage
    Private Shared sName As String = "RpTX_NV_NUCS4072"

#End Region

    Public Sub New()
        MyBase.New()

#Region " Set Defaults "
        Me.Identifier2 = RenbeTix.Support.cEnum.RpIdentifier.TX_NV_NUCS_4072_4073
        Me.ReportTitle = sNM_FormName
        Me.State2 = "NV"
        Me.HelpTopic = sName
        Me.IsForm = True
        ' Users without the permission get CanChangeLayout False, so RunReport and
        ' RunReportForPeriod call ResetReport instead of building new XML.
        Me.CanChangeLayout = AppState.Session.Permissions.Checked(nmPermission)
        Me.AllowableDates2 = RenbeTix.Support.cEnum.RpAllowableDates.Quarter
        Me.DefaultDates2 = RenbeTix.Support.cEnum.RpDefaultDates.EndOfQuarter
        Me.IsFiltered = True
        Me.IsSorted = True
        Me.IsBusy = True
        ' The first page has a limit of 7 employees and each later page has a limit of 17.
        Me.FirstPageEmployeeLimit = 7
        Me.OtherPageEmployeeLimit = 17
        Me.IncludeSuffix = True
        Me.IncludeHours = True
        Me.IncludeWeeks = True
        Me.IncludeTaxableWages = True
        ' Excess and exempt wages are left off the wage list, while taxable wages, tips, hours and
        ' weeks stay on it.
        Me.IncludeExcessWages = False
        Me.IncludeExemptWages = False
        Me.IncludeTips = True
        Me.IncludeAddress = True
        Me.IncludeDateHired = True
        Me.IncludeDateTerminated = True
#End Region

#Region " Define Options "
        Me.ApplyPrinterSettings(True, False, "**", 0)
#End Region

    End Sub

#Region " Report Specific Methods "
    Public Shared Function GetReportTitle() As String
        Return sNM_FormName
    End Function

    Public Shared Function HasRequiredPermission() As Boolean
        Return AppState.Session.Permissions.Checked(nmPermission)
    End Function

    Public Shared Function GetReportFormName() As String
        Return sName
    End Function


    ''' <summary>
    ''' The setup dialog opens only when the date prompt returns OK. Unlike ClickSetup, the dialog's
    ''' result does not trigger a recomputation of totals here.
    ''' </summary>
    Public Sub ShowSetupDialog()
        If Me.PromptDates("") = Windows.Forms.DialogResult.OK Then
            Using ofrmSetup As New RenbeTix.frmRxTX_XX_Setup(Me.Identifier2, Me.MaxRows, Me.Period, "")
                ofrmSetup.ShowDialog()
            End Using
        End If
    End Sub

    ''' <summary>
    ''' Handles the display window's setup click. When the dialog returns OK, the totals are
    ''' recomputed from the possibly changed settings and the display is refreshed.
    ''' </summary>
    Private Sub ClickSetup() Handles bf_Display.ClickSetup
        Using ofrmSetup As New RenbeTix.frmRxTX_XX_Setup(Me.Identifier2, Me.MaxRows, Me.Period, "")
            If ofrmSetup.ShowDialog() = Windows.Forms.DialogResult.OK Then
                UpdateTaxTotals()
                Me.ShowDisplayWindow(False)
            End If
        End Using
    End Sub

    Public Sub RunReport()
        If Not Me.CanChangeLayout Then
            Me.ResetReport()
            Me.ShowDisplayWindow(True)
        Else
            If Me.PromptDates("") = Windows.Forms.DialogResult.OK Then
                BuildReportXml21()
                Me.ShowDisplayWindow(True)
            Else
                ' A cancelled date prompt pops the form stack and shows nothing.
                AppState.Session.FormStack.Pop()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Runs for a given period and printer without prompting for dates. Saving or printing happens
    ''' after either branch of the permission check, and abDontPrint True saves instead of printing.
    ''' </summary>
    Public Sub RunReportForPeriod(ByVal adStart As DateTime, _
                            ByVal adEnd As DateTime, _
                            ByVal asQuarter As String, _
                            ByVal aoPrinterSettings As System.Drawing.Printing.PrinterSettings, _
                            ByVal abDontPrint As Boolean)

        If Not Me.CanChangeLayout Then
            Me.ResetReport()
        Else
            Me.SetDatesAndPrinter(adStart, adEnd, asQuarter, aoPrinterSettings)
            Me.BuildReportXml21()
        End If
        If abDontPrint Then
            Me.SaveReport()
        Else
            Me.PrintReport()
        End If
    End Sub

#End Region

#Region " Generate "

    Public Sub BuildReportXml21()
        Dim oXML As System.Xml.XmlElement

        System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.WaitCursor
        ' The totals object for DateStart2 to DateEnd2 is kept in AddupType, which later supplies
        ' the CEP rate and amount.
        Me.AddupType = AddupCalculator.BuildPayrollAddup(Me.DateStart2, Me.DateEnd2, False, True)

        '-- getting data
        Me.LoadEmployees()
        ' The UI_ elements below are appended under the first //UIData node, so that node has to
        ' exist once these steps finish.
        Me.BuildReportXml()
        Me.AddTaxStateElement()
        Me.AddOutputTypes(True, True, False)
        Me.WriteLayoutXml()
        Me.AppendCompanyElement()
        Me.AppendPreparerElement()
        Me.AppendSignatoryElement()
        Me.AddReportPeriod()
        Me.AppendContactElement()
        Me.AddEmployeeCounts()
        Me.AddUiData()

        ' The id found for the NV anchor is used as the index into AddupType.DedData for both CEP
        ' values.
        Dim nColCepInd As Integer = Deduction.FindIdByAnchor(RenbeTix.Support.cEnum.DedAnchor.CEPInd, "NV")

        oXML = Me.Document.CreateElement("UI_CEPRate")
        ' The rate keeps two to six decimals, so 0.05 gives "0.05" and 0.054321 gives "0.054321";
        ' the amount always uses two decimals.
        oXML.InnerText = Format(Me.AddupType.DedData(nColCepInd).Rate, "0.00####")
        Me.Document.SelectSingleNode("//UIData").AppendChild(oXML)
        'Body
        oXML = Me.Document.CreateElement("UI_CEPAmount")
        oXML.InnerText = Format(Me.AddupType.DedData(nColCepInd).Amount, "0.00")
        Me.Document.SelectSingleNode("//UIData").AppendChild(oXML)

        ' add elements Interest, LateFile, LateAdditional on form
        oXML = Me.Document.CreateElement("UI_Interest")
        ' These five elements start at 0.00 and are overwritten by UpdateTaxTotals at the end of
        ' this method.
        oXML.InnerText = "0.00"
        Me.Document.SelectSingleNode("//UIData").AppendChild(oXML)

        oXML = Me.Document.CreateElement("UI_LateFile")
        oXML.InnerText = "0.00"
        Me.Document.SelectSingleNode("//UIData").AppendChild(oXML)

        oXML = Me.Document.CreateElement("UI_LateAdditional")
        oXML.InnerText = "0.00"
        Me.Document.SelectSingleNode("//UIData").AppendChild(oXML)

        oXML = Me.Document.CreateElement("UI_Credit")
        oXML.InnerText = "0.00"
        Me.Document.SelectSingleNode("//UIData").AppendChild(oXML)

        oXML = Me.Document.CreateElement("UI_AmountDue")
        oXML.InnerText = "0.00"
        Me.Document.SelectSingleNode("//UIData").AppendChild(oXML)

        Call Me.WriteWageListPages(1)
        ' LastPage is read back from the wage list XML that WriteWageListPages just wrote.
        Me.LastPage2 = CInt(Me.Document.SelectSingleNode("//WageList/LastPage").InnerText)

        'Total Tax due from +Tax, CEP
        UpdateTaxTotals()

    End Sub

    ''' <summary>
    ''' Amount due is tax due plus CEP amount, interest, late additional and late file penalty,
    ''' minus credit; each setting defaults to 0.00. For example, 100.00 + 5.00 + 2.00 + 1.00 + 3.00
    ''' - 10.00 gives 101.00. Each penalty and credit element is rewritten so the form shows the
    ''' values used.
    ''' </summary>
    Public Sub UpdateTaxTotals()

        'Begin Add on Penalties and credits

        Dim nTotal As Decimal
        Dim nValue As Decimal

        'Strat with the tax paid
        'Add on the penalties to get total due
        'Credits are subtracte at the end
        nTotal = CDec(Me.Document.SelectSingleNode("//UIData/UI_TaxDue").InnerText)

        'Add in the CEP 
        nTotal += CDec(Me.Document.SelectSingleNode("//UIData/UI_CEPAmount").InnerText)

        'Interest 
        nValue = CDec(Me.ReadSetting("Interest", "0.00"))
        nTotal = nTotal + nValue
        Me.Document.SelectSingleNode("//UIData/UI_Interest").InnerText = Format(nValue, "0.00")

        'Late Additional 
        nValue = CDec(Me.ReadSetting("Late Additional", "0.00"))
        nTotal = nTotal + nValue
        Me.Document.SelectSingleNode("//UIData/UI_LateAdditional").InnerText = Format(nValue, "0.00")

        'Late File Penalty 
        nValue = CDec(Me.ReadSetting("Late File Penalty", "0.00"))
        nTotal = nTotal + nValue
        Me.Document.SelectSingleNode("//UIData/UI_LateFile").InnerText = Format(nValue, "0.00")

        'Now the credit
        nValue = CDec(Me.ReadSetting("Credit", "0.00"))
        ' Credit is the only item subtracted from the total.
        nTotal = nTotal - nValue
        Me.Document.SelectSingleNode("//UIData/UI_Credit").InnerText = Format(nValue, "0.00")

        '' Final total due 
        Me.Document.SelectSingleNode("//UIData/UI_AmountDue").InnerText = Format(nTotal, "0.00")

    End Sub

#End Region

End Class

End Namespace
