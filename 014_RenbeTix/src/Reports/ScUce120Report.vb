' Builds the SC quarterly contribution and wage report as an XML document through the shared
' wage-list base class, then adds figures from the SC_CA deduction and two company dates. Generate
' and GenerateWithOptions both lead to BuildXml. BuildXml fills the payroll addup, lets the base
' class write its common sections, appends placeholder amount nodes and writes page 1 and the
' wage-list pages. It then calls UpdateTotals, which puts real values into the interest, penalty,
' credit and total nodes. UpdateTotals runs again whenever the setup dialog is confirmed, so those
' nodes must already exist before it is called.
Imports RenbeTix
Imports RenbeTix.Support

Namespace Reports
    Friend Class ScUce120Report
        Inherits WageListReportBase

#Region " Declarations "
        ''' <summary>
        ''' Shared values used by the constructor and the static lookup functions; gsResource serves
        ''' as both the help topic and the report id.
        ''' </summary>
        Private Shared gsReportName As String = "SC UCE-120/101 Employer Quarterly " & _
             "Contribution and Wage Reports"
        ''' <summary>
        ''' Checked by HasPermission and copied into CanChangeLayout, which Generate and
        ''' GenerateWithOptions use to decide whether the XML is built at all.
        ''' </summary>
        Private Shared ghPermission As cEnum.UserPermission = cEnum.UserPermission.Reports_AccountingReports
        Private Shared gsResource As String = "RpTX_SC_UCE120"
#End Region

#Region " Interfaces "

        Public Sub New()
            Const fsPROC_NAME As String = _
                "NEW"

            ' Configures the base class before any generation: quarterly dates only, filtering and
            ' sorting on, and a wage list of 11 employees on the first page and 23 on each later
            ' page, with IncludeOfficer set.
            Me.Identifier2 = cEnum.RpIdentifier.SC_UCE_120
            Me.ReportTitle = gsReportName
            Me.State2 = "SC"
            Me.HelpTopic = gsResource
            Me.IsForm = True
            Me.CanChangeLayout = AppState.Session.Permissions.Checked(ghPermission)
            Me.AllowableDates2 = cEnum.RpAllowableDates.Frequency_Quarterly
            Me.DefaultDates2 = cEnum.RpDefaultDates.Frequency_Quarterly
            Me.IsFiltered = True
            Me.IsSorted = True
            Me.IsBusy = True
            Me.FirstPageEmployeeLimit = 11
            Me.OtherPageEmployeeLimit = 23
            Me.IncludeOfficer = True

            Call Me.ApplyPrinterSettings(True, False, "**", 0)    'Initialize common report settings
        End Sub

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
        ''' Asks for the report dates and, if they are confirmed, opens the setup dialog for this
        ''' report's identifier, row limit and period. The dialog result is not checked, and the
        ''' document is neither built nor retotalled here.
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

        ''' <summary>
        ''' Runs when the display form raises ClickSetup. On OK the totals are recomputed from the
        ''' stored settings and the display window is refreshed; the form is disposed either way.
        ''' </summary>
        Private Sub pr_FormDisplay_ClickSetup() Handles bf_Display.ClickSetup
            Const fsPROC_NAME As String = _
                "pr_FormDisplay_ClickSetup"

            Dim hForm As New frmRxTX_XX_Setup(Me.Identifier2, Me.MaxRows, Me.Period, "")

            If (hForm.ShowDialog() = DialogResult.OK) Then
                Call Me.UpdateTotals()

                Call Me.ShowDisplayWindow(False)
            End If
            Call hForm.Dispose()
        End Sub

        ''' <summary>
        ''' Interactive entry point. Without the permission the report is only reset and shown. With
        ''' it, the user picks dates and the XML is built before display. Cancelling the date prompt
        ''' pops the current form off the session form stack.
        ''' </summary>
        Public Sub Generate()
            Const fsPROC_NAME As String = _
               "Generate"

            If (Me.CanChangeLayout = False) Then
                Call Me.ResetReport()

                Call Me.ShowDisplayWindow(True)
            ElseIf (Me.PromptDates("") = DialogResult.OK) Then
                Call Me.BuildXml()

                Call Me.ShowDisplayWindow(True)
            Else
                Call AppState.Session.FormStack.Pop()
            End If
        End Sub

        ''' <summary>
        ''' Non-interactive path with explicit dates and printer settings. The dates are applied
        ''' before BuildXml so the addup covers the requested range. rbLast True saves the report,
        ''' otherwise it is printed.
        ''' </summary>
        Public Sub GenerateWithOptions(ByVal rdStartDate As DateTime, _
                                       ByVal rdEndDate As DateTime, _
                                       ByVal rsDescription As String, _
                                       ByVal rConfiguration As Printing.PrinterSettings, _
                                       ByVal rbLast As Boolean)
            Const fsPROC_NAME As String = _
                "GenerateWithOptions"

            If (Me.CanChangeLayout = False) Then
                Call Me.ResetReport()
            Else
                'Load data for the report

                Call Me.SetDatesAndPrinter(rdStartDate, rdEndDate, rsDescription, rConfiguration)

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

            ' The addup for the chosen period must exist before LoadEmployees and the base XML
            ' steps, and the SC_CA rate and amount below are read from it.
            Me.AddupType = AddupCalculator.BuildPayrollAddup(Me.DateStart2, Me.DateEnd2, False, True)

            Call Me.LoadEmployees()
            Call Me.BuildReportXml()
            Call Me.AddOutputTypes(True, True, False)
            Call Me.AddTaxStateElement()
            Call Me.WriteLayoutXml()
            Call Me.AppendCompanyElement()
            Call Me.AppendPreparerElement()
            Call Me.AppendSignatoryElement()
            Call Me.AddReportPeriod()
            Call Me.AddEmployeeCounts()
            ' AddUiData creates the UIData element that every SelectSingleNode("//UIData") below
            ' appends to; without it those calls return Nothing and the appends throw.
            Call Me.AddUiData()

            'Start adding state xml data

            Dim ldDate As Date
            ' The deduction id is looked up by anchor for state SC and used as the key into
            ' DedData.
            Dim intCARate As Integer = Deduction.FindIdByAnchor(cEnum.DedAnchor.SC_CA, "SC")
            Dim xnPageNode As Xml.XmlElement
            Dim xnNode As Xml.XmlElement = Me.Document.CreateElement("UI_CARate")

            ' The format keeps at least two and at most six decimals, so a rate of 0.06 prints as
            ' 0.06 and 0.00545 prints as 0.00545.
            xnNode.InnerText = Me.AddupType.DedData(intCARate).Rate.ToString("0.00####")
            Me.Document.SelectSingleNode("//UIData").AppendChild(xnNode)

            xnNode = Me.Document.CreateElement("UI_CATaxDue")
            xnNode.InnerText = Me.AddupType.DedData(intCARate).Amount.ToString("0.00")
            Me.Document.SelectSingleNode("//UIData").AppendChild(xnNode)

            xnNode = Me.Document.CreateElement("UI_Credit")
            ' Credit, interest, penalty and total due start as 0.00 placeholders so UpdateTotals
            ' can find and overwrite them.
            xnNode.InnerText = "0.00"
            Me.Document.SelectSingleNode("//UIData").AppendChild(xnNode)

            xnNode = Me.Document.CreateElement("UI_Interest")
            xnNode.InnerText = "0.00"
            Me.Document.SelectSingleNode("//UIData").AppendChild(xnNode)

            xnNode = Me.Document.CreateElement("UI_Penalty")
            xnNode.InnerText = "0.00"
            Me.Document.SelectSingleNode("//UIData").AppendChild(xnNode)

            xnNode = Me.Document.CreateElement("UI_TotalDue")
            xnNode.InnerText = "0.00"
            Me.Document.SelectSingleNode("//UIData").AppendChild(xnNode)

            'Additional DATA node
            xnNode = Me.Document.CreateElement("AdditionalData")

            ' When the company table has no Establish Date, the 1/1/1753 default is used and
            ' written as 1753-01-01; Accomplish Date below is handled the same way.
            ldDate = CDate(AppState.Company.GetTableItem("State Additional SC", "Establish Date", CStr(#1/1/1753#)))
            Dim xnDateNode As Xml.XmlElement = Me.Document.CreateElement("EstablishDate")
            xnDateNode.InnerText = ldDate.ToString("yyyy-MM-dd")
            xnNode.AppendChild(xnDateNode)

            ldDate = CDate(AppState.Company.GetTableItem("State Additional SC", "Accomplish Date", CStr(#1/1/1753#)))
            xnDateNode = Me.Document.CreateElement("AccomplishDate")
            xnDateNode.InnerText = ldDate.ToString("yyyy-MM-dd")
            xnNode.AppendChild(xnDateNode)

            Me.Document.DocumentElement.AppendChild(xnNode)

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

            ' WriteWageListPages leaves the last page number as text in WageList/LastPage, and
            ' CInt turns it into LastPage2.
            Me.LastPage2 = CInt(Me.Document.SelectSingleNode("//WageList/LastPage").InnerText)

            Call Me.UpdateTotals()
        End Sub

        ''' <summary>
        ''' Recomputes the amount due from values already in the document plus stored settings:
        ''' UI_TaxDue + UI_CATaxDue + Interest + Penalty - Credit. For example, 100.00 + 5.00 + 2.50
        ''' + 10.00 - 20.00 gives 97.50. UI_TaxDue is read but not created in this class, so it must
        ''' already be in the document.
        ''' </summary>
        Public Sub UpdateTotals()
            Const fsPROC_NAME As String = _
             "UpdateTotals"

            Dim ldValue As Decimal
            Dim ldWork As Decimal

            ldWork = CDec(Me.Document.SelectSingleNode("//UIData/UI_TaxDue").InnerText)

            ldWork += CDec(Me.Document.SelectSingleNode("//UIData/UI_CATaxDue").InnerText)

            '  ** Input interst from Setup Dialog **
            ldValue = CDec(Me.ReadSetting("Interest", "0.00"))

            ' Settings are text converted with CDec. A missing setting falls back to 0.00, while
            ' non-numeric text raises a conversion error.
            ldWork += ldValue

            Me.Document.SelectSingleNode("//UIData/UI_Interest").InnerText = ldValue.ToString("0.00")

            '  ** Input Penalty from Setup Dialog **
            ldValue = CDec(Me.ReadSetting("Penalty", "0.00"))

            ldWork += ldValue

            Me.Document.SelectSingleNode("//UIData/UI_Penalty").InnerText = ldValue.ToString("0.00")

            ' ** Handle End of Quarter Credit **
            ldValue = CDec(Me.ReadSetting("Credit", "0.00"))

            ' Credit is the only setting subtracted from the total; interest and penalty are
            ' added.
            ldWork -= ldValue

            Me.Document.SelectSingleNode("//UIData/UI_Credit").InnerText = ldValue.ToString("0.00")

            Me.Document.SelectSingleNode("//UIData/UI_TotalDue").InnerText = ldWork.ToString("0.00")

            'Additional DATA node

            Dim EstablishDate As Date
            Dim AccomplishDate As Date

            ' Both dates are read again from the company table, so a changed value appears without
            ' rebuilding the whole document.
            EstablishDate = CDate(AppState.Company.GetTableItem("State Additional SC", "Establish Date", CStr(#1/1/1753#)))
            Me.Document.SelectSingleNode("//AdditionalData/EstablishDate").InnerText = EstablishDate.ToString("yyyy-MM-dd")

            AccomplishDate = CDate(AppState.Company.GetTableItem("State Additional SC", "Accomplish Date", CStr(#1/1/1753#)))
            Me.Document.SelectSingleNode("//AdditionalData/AccomplishDate").InnerText = AccomplishDate.ToString("yyyy-MM-dd")

        End Sub
#End Region

    End Class
End Namespace
