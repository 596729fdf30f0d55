' Produces the New York combined quarterly return as an XML document. Payroll totals for the
' chosen quarter are summed, the unemployment insurance and withholding figures are written under
' one UIData node, and employees are split into wage list pages. RunReport and RunReportForPeriod
' set the dates and then call BuildReportXml22, which ends by calling UpdateAdditionalData. A user
' without the layout permission gets a reset report and nothing is built. UpdateAdditionalData
' reads only settings and amounts already in the document, so the setup dialog can refresh the
' totals without querying payroll again.
Namespace Reports
''' <summary>
''' Builds the New York quarterly combined form, with unemployment insurance and withholding on one
''' return. UpdateAdditionalData fills in the lines that depend on setup choices.
''' </summary>
Friend Class NewYorkCombinedReturn

    Inherits WageListReportBase

    ' The column values the deposit queries name, by table and column: posted payments, the
    ' state UI (TxDpo) and withholding (TxFpo) deposits, and their lines.
    Private Class aPmt
        Friend Enum Status
            ''' <summary>
            ''' Each member copies a cEnum value. CStr on an enum yields its underlying number, so
            ''' the deposit queries compare numeric codes, not names.
            ''' </summary>
            Posted = cEnum.Status.Active
        End Enum
    End Class
    Private Class CoPmt
        Friend Enum Anchor
            TxDpo = cEnum.DpoAnchor.StateUI
            TxFpo = cEnum.DpoAnchor.StateWH
        End Enum
    End Class
    Private Class aCoDpoLine
        Friend Enum Anchor
            NYUIOverpayment = cEnum.DpoLineAnchor.StateUI_Credit
            NYStateStCredits = cEnum.DpoLineAnchor.StateWH_Credit
            NYDeposit = cEnum.DpoLineAnchor.StateWH
        End Enum
    End Class

#Region " Class Level Elements "
    ''' <summary>
    ''' These are Shared so that the Shared GetReportTitle, HasRequiredPermission and
    ''' GetReportFormName can read them without an instance.
    ''' </summary>
    Private Shared sNM_FormName As String = "NY NYS-45 Quarterly Combined Return"
    Private Shared nmPermission As RenbeTix.Support.cEnum.UserPermission = RenbeTix.Support.cEnum.UserPermission.FL_DE3_Wage
    ''' <summary>
    ''' The same name serves as the help topic and as the value GetReportFormName returns.
    ''' </summary>
    Private Shared sName As String = "RpTX_NY_NYS45"
#End Region

    Public Sub New()
        MyBase.New()

#Region " Set Defaults "
        Me.Identifier2 = RenbeTix.Support.cEnum.RpIdentifier.TX_NY_NYS_45
        Me.ReportTitle = sNM_FormName
        Me.State2 = "NY"
        Me.HelpTopic = sName

        Me.IsForm = True
        ' This flag decides more than layout editing. When it is False, RunReport and
        ' RunReportForPeriod call ResetReport and never run BuildReportXml22.
        Me.CanChangeLayout = AppState.Session.Permissions.Checked(nmPermission)
        Me.AllowableDates2 = RenbeTix.Support.cEnum.RpAllowableDates.Quarter
        Me.DefaultDates2 = RenbeTix.Support.cEnum.RpDefaultDates.EndOfQuarter

        Me.IsFiltered = True
        Me.IsSorted = True
        Me.IsBusy = True

        ' These limits apply only to the first build pass. When there are more than 5 employees,
        ' BuildReportXml22 raises the first wage list page limit to 16.
        Me.FirstPageEmployeeLimit = 5
        Me.OtherPageEmployeeLimit = 16

        Me.RoundUiData = True
        Me.IncludeWithholding = True
        Me.IncludeWithholdingWages = True
        Me.IncludeSuffix = True
#End Region

#Region " Define Options "
        Me.ApplyPrinterSettings(True, False, "**", 0)
#End Region

#Region "Set Font "
        ' Courier New 12 is applied only to the default layout, so a font the user has chosen is
        ' kept.
        If Me.Layout.IsDefault Then
            Me.Layout.BodyFont = New System.Drawing.Font("Courier New", 12, System.Drawing.FontStyle.Regular)
        End If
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
    ''' This only asks for dates and shows the setup dialog. It neither builds nor refreshes the
    ''' document, so new setup values appear only after a later BuildReportXml22 or
    ''' UpdateAdditionalData.
    ''' </summary>
    Public Sub ShowSetupDialog()
        If Me.PromptDates("") = Windows.Forms.DialogResult.OK Then
            Dim ofrmSetup As New RenbeTix.frmRxTX_XX_Setup(Me.Identifier2, Me.MaxRows, Me.Period, "")
            ofrmSetup.ShowDialog()
            ofrmSetup.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Confirming setup reapplies only the setup-dependent lines. Payroll totals and deposits are
    ''' not read again.
    ''' </summary>
    Private Sub ClickSetup() Handles bf_Display.ClickSetup
        Dim ofrmSetup As New RenbeTix.frmRxTX_XX_Setup(Me.Identifier2, Me.MaxRows, Me.Period, "")
        If ofrmSetup.ShowDialog() = Windows.Forms.DialogResult.OK Then
            UpdateAdditionalData()
            Me.ShowDisplayWindow(False)
        End If
        ' Dispose sits outside the If, so the dialog is released whether the user confirms or
        ' cancels.
        ofrmSetup.Dispose()
    End Sub

    Public Sub RunReport()
        ' Without the layout permission, the stored report is reset and shown, and no dates are
        ' asked for.
        If Not Me.CanChangeLayout Then
            Me.ResetReport()
            Me.ShowDisplayWindow(True)
        Else
            If Me.PromptDates("") = Windows.Forms.DialogResult.OK Then
                BuildReportXml22()
                Me.ShowDisplayWindow(True)
            Else
                ' If the date prompt is cancelled, the session form stack is popped and no window
                ' is shown.
                AppState.Session.FormStack.Pop()
            End If
        End If
    End Sub

    Public Sub RunReportForPeriod(ByVal adStart As DateTime, _
                                ByVal adEnd As DateTime, _
                                ByVal asQuarter As String, _
                                ByVal aoPrinterSettings As System.Drawing.Printing.PrinterSettings, _
                                ByVal abDontPrint As Boolean)
        If Not Me.CanChangeLayout Then
            Me.ResetReport()
        Else
            ' The caller supplies the dates and printer instead of a prompt, so this path needs no
            ' user input. The abDontPrint choice between saving and printing applies whether or
            ' not the report was built.
            Me.SetDatesAndPrinter(adStart, adEnd, asQuarter, aoPrinterSettings)
            BuildReportXml22()
        End If
        If abDontPrint Then
            Me.SaveReport()
        Else
            Me.PrintReport()
        End If
    End Sub

#End Region

#Region " Generate "

    ''' <summary>
    ''' Writes the general elements, the UI and withholding lines, and the pages. Lines that depend
    ''' on setup values are created empty here and filled by UpdateAdditionalData at the end.
    ''' </summary>
    Public Sub BuildReportXml22()

        Dim oCmd As OleDb.OleDbCommand

        Dim nTotalComP, nPreviousOverpayment As Decimal
        Dim nWHTotalTax As Decimal
        Dim nWHCredit, nWHDeposits, nWHTotalDeposits As Decimal
        Dim nColUIInd, nColUINonSp As Integer
        Dim nColWHStateInd, nColWHCityInd, nColWHYonkersInd As Integer
        Dim nColWHCityNonInd, nColWHYonkersNonInd, nColWHYonkersEmpInd As Integer
        Dim oXML, oXMLPage As System.Xml.XmlElement

        ' The addup covers DateStart2 through DateEnd2, so every DedData total read below belongs
        ' to that range. The dates must therefore be set before this call.
        System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.WaitCursor
        Me.AddupType = AddupCalculator.BuildPayrollAddup(Me.DateStart2, Me.DateEnd2, False, True)
        Me.LoadEmployees()
        Me.BuildReportXml()

        'Adding General Info
        oXML = Me.Document.CreateElement("OutputTypes")
        ' The only output type offered is a plain-paper form that is generated and filled in.
        oXMLPage = Me.Document.CreateElement("Output")
        ' Only one Output element is written, so type 1 (plain paper) is the only choice offered.
        oXMLPage.SetAttribute("Type", "1")
        oXMLPage.SetAttribute("Tabs", "111")
        oXMLPage.SetAttribute("FormsPerPage", "1")
        oXMLPage.InnerText = "Generate and fill-in the form on plain-paper"
        oXML.AppendChild(oXMLPage)
        Me.Document.DocumentElement.AppendChild(oXML)

        oXML = Me.Document.CreateElement("OutputOptions")
        oXMLPage = Me.Document.CreateElement("Show_DataOffsets")
        ' CStr(True) writes the text "True", and CStr(False) writes "False".
        oXMLPage.InnerText = CStr(True)
        oXML.AppendChild(oXMLPage)
        oXMLPage = Me.Document.CreateElement("Show_FormOffsets")
        oXMLPage.InnerText = CStr(True)
        oXML.AppendChild(oXMLPage)
        oXMLPage = Me.Document.CreateElement("Show_Shading")
        oXMLPage.InnerText = CStr(False)
        oXML.AppendChild(oXMLPage)
        oXML.AppendChild(oXMLPage)
        Me.Document.DocumentElement.AppendChild(oXML)

        Me.AddTaxStateElement()
        Me.WriteLayoutXml()
        Me.AppendCompanyElement()
        Me.AppendPreparerElement()
        Me.AppendSignatoryElement()

        oXML = Me.Document.CreateElement("Contact")
        oXMLPage = Me.Document.CreateElement("Name")
        ' The empty-string defaults keep the Contact and Service elements present, with empty
        ' text, when a setting has never been saved.
        oXMLPage.InnerText = AppState.Session.Co.GetSetting("Contact", "Name", "")
        oXML.AppendChild(oXMLPage)
        oXMLPage = Me.Document.CreateElement("Telephone")
        oXMLPage.InnerText = AppState.Session.Co.GetSetting("Contact", "Telephone", "")
        oXML.AppendChild(oXMLPage)
        Me.Document.DocumentElement.AppendChild(oXML)
        oXML = Me.Document.CreateElement("Service")
        oXMLPage = Me.Document.CreateElement("Name")
        oXMLPage.InnerText = AppState.Program.GetSetting("Payroll Service", "Name", "")
        oXML.AppendChild(oXMLPage)
        oXMLPage = Me.Document.CreateElement("FEIN")
        oXMLPage.InnerText = AppState.Program.GetSetting("Payroll Service", "EIN", "")
        oXML.AppendChild(oXMLPage)
        Me.Document.DocumentElement.AppendChild(oXML)
        Me.AddReportPeriod()
        Me.AddEmployeeCounts()

        ' This UIData node is created here. Every UI_ element below is appended to it through
        ' //UIData, so it must exist first.
        oXML = Me.Document.CreateElement("UIData")
        Me.Document.DocumentElement.AppendChild(oXML)


        ' Deduction column ids are looked up by anchor for NY and used as indexes into
        ' AddupType.DedData.
        nColUIInd = Deduction.FindIdByAnchor(RenbeTix.Support.cEnum.DedAnchor.UIInd, "NY")
        nColUINonSp = Deduction.FindIdByAnchor(RenbeTix.Support.cEnum.DedAnchor.UINonSpecialInd, "NY")

        nColWHStateInd = Deduction.FindIdByAnchor(RenbeTix.Support.cEnum.DedAnchor.StateInd, "NY")
        nColWHCityInd = Deduction.FindIdByAnchor(RenbeTix.Support.cEnum.DedAnchor.CityInd, "NY")
        nColWHYonkersInd = Deduction.FindIdByAnchor(RenbeTix.Support.cEnum.DedAnchor.YonkersInd, "NY")

        nColWHCityNonInd = Deduction.FindIdByAnchor(RenbeTix.Support.cEnum.DedAnchor.CityNonInd, "NY")
        nColWHYonkersNonInd = Deduction.FindIdByAnchor(RenbeTix.Support.cEnum.DedAnchor.YonkersNonInd, "NY")
        nColWHYonkersEmpInd = Deduction.FindIdByAnchor(RenbeTix.Support.cEnum.DedAnchor.YonkersEmpInd, "NY")

        'total remune
        nTotalComP = RenbeTix.Support.cGen.Round(Me.AddupType.DedData(nColUIInd).Subject, RenbeTix.Support.cEnum.Round.Cents)
        oXML = Me.Document.CreateElement("UI_TotalRemuneration")
        oXML.InnerText = Format(nTotalComP, "0.00")
        Me.Document.SelectSingleNode("//UIData").AppendChild(oXML)

        'wagebase
        nTotalComP = Me.AddupType.DedData(nColUIInd).Wagebase
        oXML = Me.Document.CreateElement("UI_Wagebase")
        oXML.InnerText = Format(nTotalComP, "0.00")
        Me.Document.SelectSingleNode("//UIData").AppendChild(oXML)

        'Excess wages
        nTotalComP = RenbeTix.Support.cGen.Round((Me.AddupType.DedData(nColUIInd).Subject - Me.AddupType.DedData(nColUIInd).Pot), RenbeTix.Support.cEnum.Round.Cents)
        If nTotalComP < 0 Then
            nTotalComP = 0
        End If
        oXML = Me.Document.CreateElement("UI_ExcessWages")
        oXML.InnerText = Format(nTotalComP, "0.00")
        Me.Document.SelectSingleNode("//UIData").AppendChild(oXML)
        'Total Subjec
        nTotalComP = RenbeTix.Support.cGen.Round(Me.AddupType.DedData(nColUIInd).Pot, RenbeTix.Support.cEnum.Round.Cents)
        oXML = Me.Document.CreateElement("UI_SubjectWages")
        oXML.InnerText = Format(nTotalComP, "0.00")
        Me.Document.SelectSingleNode("//UIData").AppendChild(oXML)
        'rate
        nTotalComP = Me.AddupType.DedData(nColUIInd).Rate
        ' A rate whose magnitude is below 0.000001 is written as zero.
        If Math.Abs(nTotalComP) < 0.000001D Then
            nTotalComP = 0
        End If
        oXML = Me.Document.CreateElement("UI_Rate")
        ' The format keeps at least two decimals and up to six. For example, 0.041 prints as
        ' "0.041", and 0.0412345 prints as "0.041235".
        oXML.InnerText = Format(nTotalComP, "0.00####")
        Me.Document.SelectSingleNode("//UIData").AppendChild(oXML)

        '   Body
        nTotalComP = Me.AddupType.DedData(nColUIInd).Amount
        oXML = Me.Document.CreateElement("UI_TaxDue")
        oXML.InnerText = Format(nTotalComP, "0.00")
        Me.Document.SelectSingleNode("//UIData").AppendChild(oXML)

        'RSF
        nTotalComP = Me.AddupType.DedData(nColUINonSp).Amount
        oXML = Me.Document.CreateElement("UI_RSFAmountDue")
        oXML.InnerText = Format(nTotalComP, "0.00")
        Me.Document.SelectSingleNode("//UIData").AppendChild(oXML)

        'Subtotal
        oXML = Me.Document.CreateElement("UI_SubTotal")
        Me.Document.SelectSingleNode("//UIData").AppendChild(oXML)

        'UI Previous overpayment
        oCmd = AppState.Session.Co.Cmd
        oCmd.CommandText = "SELECT Sum([Amount]) AS Total" & _
                " FROM aCoDpoLine INNER JOIN (aCoDpo INNER JOIN (aPmt INNER JOIN aPmtLine ON aPmt.Id = aPmtLine.IdPmt) ON aCoDpo.Id = aPmt.IdCoDpo) ON aCoDpoLine.Id = aPmtLine.IdCoDpoLine" & _
                " WHERE aPmt.Status = " & CStr(aPmt.Status.Posted) & _
                " AND aCoDpo.Anchor = " & CStr(CoPmt.Anchor.TxDpo) & _
                " AND aCoDpo.TaxState = 'NY'" & _
                " AND aCoDpoLine.Anchor = " & CStr(aCoDpoLine.Anchor.NYUIOverpayment) & _
                " AND aPmt.QuarterApply = " & CStr(RenbeTix.Support.cGen.Quarter(Me.DateEnd2))
        ' A SUM over no matching rows returns DBNull, which is read as zero. Otherwise the query
        ' is executed again to read the value.
        If IsDBNull(oCmd.ExecuteScalar) Then
            nPreviousOverpayment = 0
        Else
            nPreviousOverpayment = CDec(oCmd.ExecuteScalar)
        End If

        oXML = Me.Document.CreateElement("UI_PreviousOverpayment")
        oXML.InnerText = Format(nPreviousOverpayment, "0.00")
        Me.Document.SelectSingleNode("//UIData").AppendChild(oXML)

        'UIData//Total
        oXML = Me.Document.CreateElement("UI_Total")
        Me.Document.SelectSingleNode("//UIData").AppendChild(oXML)

        'UIData//OverPayment
        oXML = Me.Document.CreateElement("UI_OverPayment")
        Me.Document.SelectSingleNode("//UIData").AppendChild(oXML)

        'WH state
        nTotalComP = Me.AddupType.DedData(nColWHStateInd).Amount + Me.AddupType.DedData(nColWHCityInd).Amount + Me.AddupType.DedData(nColWHYonkersInd).Amount
        oXML = Me.Document.CreateElement("UI_WHStateTax")
        oXML.InnerText = Format(nTotalComP, "0.00")
        Me.Document.SelectSingleNode("//UIData").AppendChild(oXML)
        nWHTotalTax = nTotalComP

        'WH CITY
        nTotalComP = Me.AddupType.DedData(nColWHCityNonInd).Amount
        oXML = Me.Document.CreateElement("UI_WHCityTax")
        oXML.InnerText = Format(nTotalComP, "0.00")
        Me.Document.SelectSingleNode("//UIData").AppendChild(oXML)
        nWHTotalTax = nWHTotalTax + nTotalComP

        'WH yonkers
        nTotalComP = Me.AddupType.DedData(nColWHYonkersEmpInd).Amount + Me.AddupType.DedData(nColWHYonkersNonInd).Amount
        oXML = Me.Document.CreateElement("UI_WHYonkersTax")
        oXML.InnerText = Format(nTotalComP, "0.00")
        Me.Document.SelectSingleNode("//UIData").AppendChild(oXML)
        nWHTotalTax = nWHTotalTax + nTotalComP

        'total tax due
        oXML = Me.Document.CreateElement("UI_WHTotalTax")
        oXML.InnerText = Format(nWHTotalTax, "0.00")
        Me.Document.SelectSingleNode("//UIData").AppendChild(oXML)
        nWHTotalDeposits = nWHTotalTax
        'Deposits
        ' WH Credits
        oCmd.CommandText = "SELECT Sum([Amount]) AS Total" & _
                " FROM aCoDpoLine INNER JOIN (aCoDpo INNER JOIN (aPmt INNER JOIN aPmtLine ON aPmt.Id = aPmtLine.IdPmt) ON aCoDpo.Id = aPmt.IdCoDpo) ON aCoDpoLine.Id = aPmtLine.IdCoDpoLine" & _
                " WHERE aPmt.Status = " & CStr(aPmt.Status.Posted) & _
                " AND aCoDpo.Anchor = " & CStr(CoPmt.Anchor.TxFpo) & _
                " AND aCoDpo.TaxState = 'NY'" & _
                " AND aCoDpoLine.Anchor = " & CStr(aCoDpoLine.Anchor.NYStateStCredits) & _
                " AND aPmt.QuarterApply = " & CStr(RenbeTix.Support.cGen.Quarter(Me.DateEnd2))
        If IsDBNull(oCmd.ExecuteScalar) Then
            nWHCredit = 0
        Else
            nWHCredit = CDec(oCmd.ExecuteScalar)
        End If
        oXML = Me.Document.CreateElement("UI_WHCredit")
        oXML.InnerText = Format(nWHCredit, "0.00")
        Me.Document.SelectSingleNode("//UIData").AppendChild(oXML)
        nWHTotalDeposits = nWHCredit

        ' WH deposits (YDEPOSIT)
        oCmd.CommandText = "SELECT Sum([Amount]) AS Total" & _
                " FROM aCoDpoLine INNER JOIN (aCoDpo INNER JOIN (aPmt INNER JOIN aPmtLine ON aPmt.Id = aPmtLine.IdPmt) ON aCoDpo.Id = aPmt.IdCoDpo) ON aCoDpoLine.Id = aPmtLine.IdCoDpoLine" & _
                " WHERE aPmt.Status = " & CStr(aPmt.Status.Posted) & _
                " AND aCoDpo.Anchor = " & CStr(CoPmt.Anchor.TxFpo) & _
                " AND aCoDpo.TaxState = 'NY'" & _
                " AND aCoDpoLine.Anchor = " & CStr(aCoDpoLine.Anchor.NYDeposit) & _
                " AND aPmt.QuarterApply = " & CStr(RenbeTix.Support.cGen.Quarter(Me.DateEnd2))
        If IsDBNull(oCmd.ExecuteScalar) Then
            nWHDeposits = 0
        Else
            nWHDeposits = CDec(oCmd.ExecuteScalar)
        End If
        oXML = Me.Document.CreateElement("UI_WHDeposits")
        oXML.InnerText = Format(nWHDeposits, "0.00")
        Me.Document.SelectSingleNode("//UIData").AppendChild(oXML)
        ' Total deposits = credits + deposits.
        nWHTotalDeposits = nWHTotalDeposits + nWHDeposits

        oXML = Me.Document.CreateElement("UI_WHTotalDeposits")
        oXML.InnerText = Format(nWHTotalDeposits, "0.00")
        Me.Document.SelectSingleNode("//UIData").AppendChild(oXML)

        'WH Amount Due
        If nWHTotalTax >= nWHTotalDeposits Then
            nTotalComP = nWHTotalTax - nWHTotalDeposits
        Else
            nTotalComP = 0
        End If

        oXML = Me.Document.CreateElement("UI_WHAmountDue")
        oXML.InnerText = Format(nTotalComP, "0.00")
        Me.Document.SelectSingleNode("//UIData").AppendChild(oXML)

        'WH Overpaid
        If nWHTotalDeposits > nWHTotalTax Then
            nTotalComP = nWHTotalDeposits - nWHTotalTax
        Else
            nTotalComP = 0
        End If
        oXML = Me.Document.CreateElement("UI_WHOverpaid")
        oXML.InnerText = Format(nTotalComP, "0.00")
        Me.Document.SelectSingleNode("//UIData").AppendChild(oXML)

        '   Total Amount Due
        oXML = Me.Document.CreateElement("UI_TotalPaymentDue")
        Me.Document.SelectSingleNode("//UIData").AppendChild(oXML)

        'offer pages
        oXML = Me.Document.CreateElement("AdditionalData")
        oXMLPage = Me.Document.CreateElement("Seasonal")
        oXML.AppendChild(oXMLPage)
        oXMLPage = Me.Document.CreateElement("Amended")
        oXML.AppendChild(oXMLPage)
        oXMLPage = Me.Document.CreateElement("UIRefund")
        oXML.AppendChild(oXMLPage)
        oXMLPage = Me.Document.CreateElement("WTRefund")
        oXML.AppendChild(oXMLPage)
        oXMLPage = Me.Document.CreateElement("Underpaid")
        oXML.AppendChild(oXMLPage)
        oXMLPage = Me.Document.CreateElement("TestPrint")
        oXML.AppendChild(oXMLPage)
        Me.Document.DocumentElement.AppendChild(oXML)

        ' Page 1 is always written as the primary page, whatever the employee count.
        oXML = Me.Document.CreateElement("Page")
        oXML.SetAttribute("Number", "1")
        oXMLPage = Me.Document.CreateElement("PageType")
        oXMLPage.InnerText = "Primary"
        oXML.AppendChild(oXMLPage)
        Me.Document.DocumentElement.AppendChild(oXML)

        ' Up to five employees fit on the primary page, so the wage list starts at page 1 and the
        ' last page is fixed at 2. With more employees the wage list starts at page 3, holds 16 on
        ' its first page, and the last page is read from the wage list.
        If Me._employees.Count <= 5 Then
            Me.WriteWageListPages(1)
            Me.LastPage2 = 2
        Else
            ' The raised limit is not set back, so any later BuildReportXml22 on this instance
            ' starts with a first page limit of 16.
            Me.FirstPageEmployeeLimit = 16
            Me.WriteWageListPages(3)
            ' CInt parses the LastPage text that WriteWageListPages left under WageList. If the
            ' node were missing, this line would throw.
            Me.LastPage2 = CInt(Me.Document.SelectSingleNode("//WageList/LastPage").InnerText)
        End If

        ' Called last so that every placeholder and AdditionalData flag created above is filled
        ' before the window is shown or printed.
        UpdateAdditionalData()
    End Sub

    ''' <summary>
    ''' Needs the nodes created by BuildReportXml22. It recomputes everything from values already in
    ''' the document and the settings, so repeated calls give the same result.
    ''' </summary>
    Public Sub UpdateAdditionalData()

        'Additional Data
        Dim sValue As String
        Dim nTotal, nValue As Decimal

        'cboSeasonal
        sValue = Me.ReadSetting("Seasonal", "0")
        ' Each SelectSingleNode here returns Nothing if BuildReportXml22 has not created the node.
        ' Setting InnerText on Nothing then throws NullReferenceException.
        Me.Document.SelectSingleNode("//AdditionalData/Seasonal").InnerText = sValue
        ' cboAmended		
        sValue = Me.ReadSetting("Amended", "0")
        Me.Document.SelectSingleNode("//AdditionalData/Amended").InnerText = sValue

        ' The refund options default to "1" and the other flags default to "0".
        sValue = Me.ReadSetting("UI Refund", "1")
        Me.Document.SelectSingleNode("//AdditionalData/UIRefund").InnerText = sValue

        sValue = Me.ReadSetting("WT Refund", "1")
        Me.Document.SelectSingleNode("//AdditionalData/WTRefund").InnerText = sValue

        sValue = Me.ReadSetting("Print Test Pages", "0")
        Me.Document.SelectSingleNode("//AdditionalData/TestPrint").InnerText = sValue
        '   sub total
        nValue = CDec(Me.ReadSetting("Underpaid", "0.00"))
        sValue = Format(nValue, "0.00")
        Me.Document.SelectSingleNode("//AdditionalData/Underpaid").InnerText = sValue

        ' Subtotal = underpaid + UI tax + RSF. For example, 0 + 400.00 + 30.00 = 430.00. With a
        ' previous overpayment of 500.00, the total is 0.00 and the overpayment is 70.00.
        nTotal = nValue
        ' These amounts are read back from the text written with "0.00", so the subtotal adds the
        ' rounded figures shown on the form, not the raw DedData values.
        nTotal += CDec(Me.Document.SelectSingleNode("//UIData/UI_TaxDue").InnerText)
        nTotal += CDec(Me.Document.SelectSingleNode("//UIData/UI_RSFAmountDue").InnerText)
        Me.Document.SelectSingleNode("//UIData/UI_SubTotal").InnerText = Format(nTotal, "0.00")

        ' total tax due
        nValue = nTotal - CDec(Me.Document.SelectSingleNode("//UIData/UI_PreviousOverpayment").InnerText)
        If nValue < 0 Then
            nValue = 0
        End If
        Me.Document.SelectSingleNode("//UIData/UI_Total").InnerText = Format(nValue, "0.00")

        nValue = CDec(Me.Document.SelectSingleNode("//UIData/UI_PreviousOverpayment").InnerText) - nTotal
        If nValue < 0 Then
            nValue = 0
        End If
        Me.Document.SelectSingleNode("//UIData/UI_OverPayment").InnerText = Format(nValue, "0.00")

        '   total payment due amount
        nTotal = CDec(Me.Document.SelectSingleNode("//UIData/UI_Total").InnerText)
        nTotal += CDec(Me.Document.SelectSingleNode("//UIData/UI_WHAmountDue").InnerText)
        Me.Document.SelectSingleNode("//UIData/UI_TotalPaymentDue").InnerText = Format(nTotal, "0.00")
    End Sub

#End Region

End Class

End Namespace
