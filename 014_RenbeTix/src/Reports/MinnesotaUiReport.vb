' Builds the Minnesota unemployment quarterly tax and wage detail report as a plain (non-form)
' wage list with 45 employees per page. BuildMnReport runs the base-class steps and then
' calculates the UIData block itself: taxable wages, UC tax, a 14% additional assessment, a
' zero-rate special assessment and the WEF amount. A database query supplies the EFT credit for
' the quarter. UpdateMnTotals then derives the final amount due from nodes already in the document
' plus the interest, penalty and prior-quarter amounts the user entered. It runs after every build
' and after the setup dialog closes with OK.
Imports RenbeTix
Imports RenbeTix.Support

Namespace Reports
Friend Class MinnesotaUiReport
  Inherits WageListReportBase

#Region " Report Properties "
  ' The "public properties" of this class identify the report 
  '   to the rest of the application. 
  Private Shared _RpTitle As String = "MN Employer's Unemployment Quarterly Tax and Wage Detail Report"
  Private Shared _RpPermission As cEnum.UserPermission = cEnum.UserPermission.Reports
  Private Shared _RptName As String = "RpTX_MN_UI"
  Public Sub New()
    MyBase.New()

    ' Main Properties
    MyBase.Identifier2 = cEnum.RpIdentifier.TX_MN_UI
    MyBase.ReportTitle = _RpTitle
    MyBase.State2 = "MN"
    MyBase.HelpTopic = _RptName
    ' With form printing, print options, worksheet mode and form offsets all turned off, the
    ' report prints only as a plain list.
    MyBase.IsForm = False
    MyBase.AllowPrintOptions = False
    MyBase.FormAsWorksheet = False
    MyBase.AllowFormOffsets = False
    MyBase.CanChangeLayout = AppState.Session.Permissions.Checked(_RpPermission)

    ' Prompts
    MyBase.AllowableDates2 = cEnum.RpAllowableDates.QtrOnly Or cEnum.RpAllowableDates.MonthAndQtr
    MyBase.DefaultDates2 = cEnum.RpDefaultDates.QtrCur

    MyBase.IsFiltered = True
    MyBase.IsSorted = True

    MyBase.FirstPageEmployeeLimit = 45
    MyBase.OtherPageEmployeeLimit = 45

    ' These flags add suffix, address, hire and termination dates, hours, monthly employment and
    ' officer data to each wage list row, and IsGrouped turns on grouping.
    MyBase.IncludeSuffix = True
    MyBase.IncludeAddress = True
    MyBase.IncludeDateHired = True
    MyBase.IncludeDateTerminated = True
    MyBase.IncludeHours = True
    MyBase.IncludeMonthlyEmployment = True
    MyBase.IncludeOfficer = True
    MyBase.IsGrouped = True

    MyBase.ApplyPrinterSettings(True, False, "**", 0)
  End Sub

  Public Shared Function GetMnReportTitle() As String
    Return _RpTitle
  End Function
  Public Shared Function HasMnPermission() As Boolean
    Return AppState.Session.Permissions.Checked(_RpPermission)
  End Function
  Public Shared Function GetMnReportCode() As String
    Return _RptName
  End Function
#End Region

  Public Sub ShowMnSetup()
    If Me.PromptDates("") = DialogResult.OK Then
      Dim MySetup As New frmRxTX_XX_Setup(Identifier2, MaxRows, Period, "")  ' it will allow the user to change some parameter values.
      MySetup.ShowDialog()
      MySetup.Dispose()
    End If

  End Sub

  Private Sub ClickSetup() Handles bf_Display.ClickSetup
    Dim MySetup As New frmRxTX_XX_Setup(Identifier2, MaxRows, Period, "")  ' it will allow the user to change some parameter values.

    If MySetup.ShowDialog() = DialogResult.OK Then
      ' Only the totals are recomputed from the existing document, so the user's new interest,
      ' penalty and prior-quarter amounts appear without rebuilding the payroll data.
      UpdateMnTotals()
      Me.ShowDisplayWindow(False)
    End If
    MySetup.Dispose()
  End Sub

  Public Sub RunMnReport()
    ' user clicked button on new displayform 
    ' ask for parameters (like date)

    If CanChangeLayout = False Then
      ResetReport()
      Me.ShowDisplayWindow(True)

    Else
      ' A cancelled date prompt pops the form stack and builds nothing.
      If Me.PromptDates("") = DialogResult.OK Then
        BuildMnReport()
        Me.ShowDisplayWindow(True)
      Else
        AppState.Session.FormStack.Pop()
      End If

    End If


  End Sub

  Public Sub PrintMnReport(ByVal pStartDate As Date, ByVal pEndDate As Date, ByVal pQuarterCode As String, ByVal pPrinterSettings As System.Drawing.Printing.PrinterSettings, ByVal pDisplayReport As Boolean)
    If CanChangeLayout = False Then
      ResetReport()
    Else
      Me.SetDatesAndPrinter(pStartDate, pEndDate, pQuarterCode, pPrinterSettings)
      BuildMnReport()
    End If

    ' pDisplayReport True saves the report; False prints it.
    If pDisplayReport Then
      SaveReport()
    Else
      PrintReport()
    End If
  End Sub

  Public Sub BuildMnReport()
    Cursor.Current = Cursors.WaitCursor
    ' The addup has to be built for DateStart2 to DateEnd2 before anything reads AddupType.DedData
    ' below.
    AddupType = AddupCalculator.BuildPayrollAddup(DateStart2, DateEnd2, False, True)
    LoadEmployees()
    BuildReportXml()
    AddTaxStateElement()
    WriteLayoutXml()
    AppendCompanyElement()
    AddReportPeriod()
    AddEmployeeCounts()

    ' get data from the DB
    Dim cmd As OleDb.OleDbCommand
    Dim UIPerc As Decimal
    Dim UITotal As Decimal

    ' These are the indexes of the Minnesota UI and WEF deductions within AddupType.DedData, and
    ' every figure in UIData is read through them.
    Dim uiIndex As Integer = Deduction.FindIdByAnchor(cEnum.DedAnchor.SUI_UID, "MN")
    Dim wefIndex As Integer = Deduction.FindIdByAnchor(cEnum.DedAnchor.WEF_Fund_NEW, "MN")

    cmd = New OleDb.OleDbCommand
    cmd.Connection = AppState.Company.Connection
    Dim UIData As Xml.XmlElement = Document.CreateElement("UIData")

    Dim elmt As Xml.XmlElement

    elmt = Document.CreateElement("UI_SubjectWages")
    elmt.InnerText = Format(AddupType.DedData(uiIndex).Subject, "0.00")
    UIData.AppendChild(elmt)

    elmt = Document.CreateElement("UI_NonTaxableWages")
    ' Non-taxable wages are subject wages minus the taxable (Pot) amount; for example, 12,000.00
    ' subject and 10,000.00 Pot gives 2,000.00.
    elmt.InnerText = Format(AddupType.DedData(uiIndex).Subject - AddupType.DedData(uiIndex).Pot, "0.00")
    UIData.AppendChild(elmt)

    elmt = Document.CreateElement("UI_TaxableWages")
    elmt.InnerText = Format(AddupType.DedData(uiIndex).Pot, "0.00")
    UIData.AppendChild(elmt)
    ' --------
    elmt = Document.CreateElement("UI_UCTaxDue")
    ' The tax is Pot times Rate/100, rounded in two stages by cGen.Round. For example, Pot
    ' 10,000.00 at Rate 1.5 gives 150.00.
    UITotal = cGen.Round(AddupType.DedData(uiIndex).Pot * (AddupType.DedData(uiIndex).Rate / 100), cEnum.Round.Number)
    UIPerc = cGen.Round(UITotal, cEnum.Round.Money)
    elmt.InnerText = Format(UIPerc, "0.00")
    UIData.AppendChild(elmt)
    ' --------
    elmt = Document.CreateElement("UI_Rate")
    ' Because "\%" is a literal percent sign, the rate is not multiplied by 100: 1.5 prints as
    ' "1.50%" and 1.23456 as "1.23456%".
    elmt.InnerText = Format(AddupType.DedData(uiIndex).Rate, "#0.00####\%") ' used for all cases - basic rate
    UIData.AppendChild(elmt)


    ' --------
    ' Rate = 14% of ( UCRate * Subject),  called Addit_Assessment
    UITotal = cGen.Round(UITotal * 0.14D, cEnum.Round.Money)

    ' At this point UITotal holds 14% of the UC tax, rounded to money. In the example, 150.00 ×
    ' 0.14 = 21.00, which makes the running UIPerc 171.00.
    UIPerc = UIPerc + UITotal
    elmt = Document.CreateElement("UI_AdditAssessment")
    elmt.InnerText = Format(UITotal, "0.00")
    UIData.AppendChild(elmt)
    ' --------
    elmt = Document.CreateElement("UI_AdditAssessmentRate")
    elmt.InnerText = Format(14.00D, "#0.00####\%")
    UIData.AppendChild(elmt)

    ' --------
    UITotal = cGen.Round(UIPerc * 0D, cEnum.Round.Money)
    ' The special assessment multiplier is 0, so UIPerc does not change and the node shows 0.00 at
    ' rate 0.00%.
    UIPerc = UIPerc + UITotal
    elmt = Document.CreateElement("UI_SpecialAssessment")
    elmt.InnerText = Format(UITotal, "0.00")
    UIData.AppendChild(elmt)
    ' --------
    elmt = Document.CreateElement("UI_SpecialAssessmentRate")
    elmt.InnerText = Format(0D, "#0.00####\%")
    UIData.AppendChild(elmt)
    ' --------
    elmt = Document.CreateElement("UI_WEF")
    ' The WEF line uses the deduction's accumulated Amount directly instead of computing it from
    ' the rate.
    elmt.InnerText = Format(AddupType.DedData(wefIndex).Amount, "0.00")
    UIData.AppendChild(elmt)
    ' --------
    elmt = Document.CreateElement("UI_WEFRate")
    elmt.InnerText = Format(AddupType.DedData(wefIndex).Rate, "#0.00####\%")
    UIData.AppendChild(elmt)


    ' --------
    elmt = Document.CreateElement("UI_TotalTaxDue")
    ' The total tax due is UIPerc plus WEF; for example, 171.00 + 10.00 = 181.00.
    elmt.InnerText = Format(UIPerc + AddupType.DedData(wefIndex).Amount, "0.00")
    UIData.AppendChild(elmt)
    ' --------
    elmt = Document.CreateElement("UI_PriorQuarter")
    ' This placeholder is later overwritten by UpdateMnTotals with the user's prior-quarter
    ' amount.
    elmt.InnerText = "0.00"
    UIData.AppendChild(elmt)
    ' --------
    elmt = Document.CreateElement("UI_Credit")
    ' The query sums the amounts of EFT payment lines posted to Minnesota SUI_NC35 deposits whose
    ' QuarterApply matches the quarter of DateEnd2.
    cmd.CommandText = "SELECT Sum([Amount]) AS Total " &
                      "FROM aCoDpoLine INNER JOIN (aCoDpo INNER JOIN (aPmt INNER JOIN aPmtLine " &
                      "ON aPmt.Id = aPmtLine.IdPmt) ON aCoDpo.Id = aPmt.IdCoDpo) ON aCoDpoLine.Id = aPmtLine.IdCoDpoLine " &
                      "WHERE aPmt.Status = " & cEnum.ePmtStatus.EFT & " AND aCoDpo.Anchor = " & cEnum.DedAnchor.SUI_NC35 & " " &
                      "AND aCoDpo.TaxState = 'MN' AND aPmt.QuarterApply = " & cGen.Quarter(DateEnd2)

    ' When no payment lines match, Sum returns DBNull, and the credit is shown as 0.00.
    If IsDBNull(cmd.ExecuteScalar) Then
      elmt.InnerText = "0.00"
    Else
      elmt.InnerText = Format(CType(cmd.ExecuteScalar, Decimal), "0.00")
    End If
    UIData.AppendChild(elmt)
    ' --------
    elmt = Document.CreateElement("UI_Interest")
    elmt.InnerText = "0.00"
    UIData.AppendChild(elmt)
    ' --------
    elmt = Document.CreateElement("UI_Penalty")
    elmt.InnerText = "0.00"
    UIData.AppendChild(elmt)
    ' --------
    elmt = Document.CreateElement("UI_TotalDue")
    elmt.InnerText = "0.00"
    UIData.AppendChild(elmt)

    ' UIData is attached to the root only after all its children are built, so the wage list pages
    ' follow it in the document.
    Document.DocumentElement.AppendChild(UIData)

    Me.WriteWageListPages(2)

    ' Get number of pages
    LastPage2 = CInt(Document.SelectSingleNode("//WageList/LastPage").InnerText)

    UpdateMnTotals()

  End Sub

  Public Sub UpdateMnTotals()
    Dim balance As Decimal
    Dim interest As Decimal
    Dim penalty As Decimal
    Dim priorQuarter As Decimal

    ' The amount due is TotalTaxDue − Credit + Interest + Penalty + PriorQuarter. For example,
    ' 181.00 − 50.00 + 2.00 + 0 + 0 = 133.00. Both nodes read here must already exist from
    ' BuildMnReport.
    balance = CType(Document.SelectSingleNode("//UIData/UI_TotalTaxDue").InnerText, Decimal)
    balance = balance - CType(Document.SelectSingleNode("//UIData/UI_Credit").InnerText, Decimal)

    ' Each user amount defaults to "0.00" when the setting is missing, and it is written back into
    ' its own node while being added to the balance.
    interest = CType(Me.ReadSetting("Interest", "0.00"), Decimal)
    balance = balance + interest
    Document.SelectSingleNode("//UIData/UI_Interest").InnerText = Format(interest, "0.00")
    penalty = CType(Me.ReadSetting("Penalty", "0.00"), Decimal)
    balance = balance + penalty
    Document.SelectSingleNode("//UIData/UI_Penalty").InnerText = Format(penalty, "0.00")
    priorQuarter = CType(Me.ReadSetting("PriorQuarter", "0.00"), Decimal)
    balance = balance + priorQuarter
    Document.SelectSingleNode("//UIData/UI_PriorQuarter").InnerText = Format(priorQuarter, "0.00")
    Document.SelectSingleNode("//UIData/UI_TotalDue").InnerText = Format(balance, "0.00")
  End Sub

End Class
End Namespace
