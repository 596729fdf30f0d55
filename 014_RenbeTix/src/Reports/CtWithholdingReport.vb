' Builds the XML data document for the Connecticut CT-941 quarterly withholding reconciliation.
' BuildQuarterlyData queries posted payroll deduction rows for the quarter and accumulates wages
' and state withholding into the shared mCTD structure, by month and by seven-day week. It then
' queries posted deposit payments for prior credit and return payments, and writes a TaxData
' section and a LiabilityBreakout section. UpdateTaxSummary reads NetTaxDue back from the document
' and applies user-entered penalty, interest, credit, refund and remittance schedule settings. It
' runs at the end of each build and again after the setup form is accepted.
Imports System.Xml
Imports System.Xml.XPath
Imports RenbeTix.Support
Imports RenbeTix.Support.cGen

Namespace Reports

    Friend Class CtWithholdingReport
        Inherits WageListReportBase

#Region " Data "

        Private Shared fsCrName As String = "CT Form CT-941 Quarterly Reconciliation of Withholding"
        ''' <summary>
        ''' Checked both for HasAccess and for CanChangeLayout, which decides whether Run and
        ''' Generate query fresh data.
        ''' </summary>
        Private Shared fiCrUserPermID As cEnum.UserPermission = cEnum.UserPermission.AllTxEfw
        ''' <summary>
        ''' Used as both the help topic and the report key.
        ''' </summary>
        Private Shared fsCrMemo As String = ""

#End Region

#Region " Variables "

        ''' <summary>
        ''' Shared by every instance and replaced with a new structure at the start of each
        ''' BuildQuarterlyData, so it holds the figures of the most recent build by any instance.
        ''' </summary>
        Private Shared mCTD As RpDataType

#End Region

#Region " Types "

        ''' <summary>
        ''' Quarter accumulators. Weekly is indexed by month within the quarter and by week of
        ''' month. Monthly is indexed by month within the quarter. Quarterly is the sum of the three
        ''' monthly slots.
        ''' </summary>
        Public Structure RpDataType
            Public GrossWages As Decimal
            Public GrossCTWages As Decimal
            Public CTTaxWithheld As Decimal
            Public Credit As Decimal
            Public Payments As Decimal
            Public TotalDeposit As Decimal
            Public NetTaxDue As Decimal
            Public Penalty As Decimal
            Public Interest As Decimal
            Public AmountAppied As Decimal
            Public AmountOfRefund As Decimal
            Public TotalDue As Decimal
            Public Weekly(,) As Decimal
            Public Monthly() As Decimal
            Public Quarterly As Decimal
        End Structure

#End Region

#Region " Constructor "

        Public Sub New()
            ' Constructor...

            MyBase.Identifier2 = cEnum.RpIdentifier.TxCT941
            MyBase.ReportTitle = fsCrName
            MyBase.State2 = "CT"
            MyBase.HelpTopic = fsCrMemo

            ' A single-page, non-form report: printing options are off and both employee-per-page
            ' limits are zero.
            MyBase.IsForm = False
            MyBase.AllowPrintOptions = False
            MyBase.CanChangeLayout = AppState.Session.Permissions.Checked(fiCrUserPermID)

            MyBase.AllowableDates2 = cEnum.RpAllowableDates.Quarterly
            MyBase.DefaultDates2 = cEnum.RpDefaultDates.CurrentQtr

            MyBase.IsFiltered = True
            MyBase.IsSorted = False
            MyBase.IsBusy = True
            MyBase.FirstPageEmployeeLimit = 0
            MyBase.OtherPageEmployeeLimit = 0

            ApplyPrinterSettings(True, False, "**", 0)
        End Sub

#End Region

#Region " Public Interface "

#Region " Shared (Static) Methods "

        Public Shared Function GetFormTitle() As String
            Return fsCrName
        End Function

        Public Shared Function HasAccess() As Boolean
            Return AppState.Session.Permissions.Checked(fiCrUserPermID)
        End Function

        Public Shared Function GetReportKey() As String
            Return fsCrMemo
        End Function
#End Region

#Region " Instance Methods "

        Public Sub EditSetup()
            ' If the user clicks [OK], then call the setup form for this report.

            If (PromptDates("") <> Windows.Forms.DialogResult.OK) Then Exit Sub
            ' The dialog result is ignored here; only CT_941Setup reapplies the summary after OK.
            Dim frmSetup As New RenbeTix.frmRxTX_XX_Setup(MyBase.Identifier2, MyBase.MaxRows, MyBase.Period, "")
            frmSetup.ShowDialog()
            frmSetup.Dispose()
        End Sub

        Private Sub CT_941Setup() Handles bf_Display.ClickSetup
            ' Something occured on the disply form which requires that we call
            ' up the setup form for this form.

            Dim frmSetup As New RenbeTix.frmRxTX_XX_Setup(MyBase.Identifier2, MyBase.MaxRows, MyBase.Period, "")
            ' On OK only UpdateTaxSummary runs, refreshing the setting-driven values in the
            ' existing document without requerying payroll.
            If frmSetup.ShowDialog() = Windows.Forms.DialogResult.OK Then
                UpdateTaxSummary()
                ShowDisplayWindow(False)
            End If
            frmSetup.Dispose()
        End Sub


        Public Sub Run()
            ' Should be a sub, similar to setup, but bypassing the user
            ' interface.

            If Not (MyBase.CanChangeLayout) Then
                ' Without the layout permission the report is reset rather than queried.
                ResetReport()
                ShowDisplayWindow(True)
            Else
                If PromptDates("") = Windows.Forms.DialogResult.OK Then
                    BuildQuarterlyData()
                    ShowDisplayWindow(True)
                Else
                    ' Cancelling the date prompt removes this report from the session form stack.
                    AppState.Session.FormStack.Pop()
                End If
            End If
        End Sub

        Public Sub Generate(ByVal aStartDate As Date, _
                            ByVal aEndDate As Date, _
                            ByVal aFormName As String, _
                            ByVal aSettings As System.Drawing.Printing.PrinterSettings, _
                            ByVal aToDisplay As Boolean)
            ' Should contain the necessary code for this report to simply
            ' display, bypassing all user interface requirements (including
            ' the initial disply form), for a given report...thus, simply
            ' calling this method as an event handler will produce a print-
            ' out on the printer named above.

            If Not (MyBase.CanChangeLayout) Then
                ResetReport()
            Else
                ' Dates must be set before the build, which filters pay and deduction rows on
                ' DateStart2 and DateEnd2.
                SetDatesAndPrinter(aStartDate, aEndDate, aFormName, aSettings)
                BuildQuarterlyData()
            End If

            ' True saves the report; False prints it.
            If (aToDisplay) Then
                SaveReport()
            Else
                PrintReport()
            End If
        End Sub

        Public Sub BuildQuarterlyData()
            ' This routine actually gathers the data, and populates
            ' The XMLDocument object with the required values.

            Const scSubName As String = "BuildQuarterlyData"
            ' *********************************************************************

            Windows.Forms.Cursor.Current = Windows.Forms.Cursors.WaitCursor
            ' These base-class steps run in this fixed order before TaxData and LiabilityBreakout
            ' are appended to the document element.
            MyBase.AddupType = AddupCalculator.BuildPayrollAddup(MyBase.DateStart2, MyBase.DateEnd2, False, True)
            LoadEmployees()
            BuildReportXml()
            AddTaxStateElement()
            WriteLayoutXml()
            AppendCompanyElement()
            AddReportPeriod()

            Dim iSQLQry As New System.Text.StringBuilder
            Dim oRdr As OleDb.OleDbDataReader
            Dim dPayAmount As Decimal
            Dim iDay As Integer
            Dim iWeek As Integer
            Dim iMonth As Integer
            ' Quarter of the period end date. It feeds the month index and is matched against
            ' aPmt.QuarterApply in both payment queries.
            Dim iQuarter As Integer = Quarter(MyBase.DateEnd2)

            ' Deduction ids looked up by anchor: state unemployment and state income for any
            ' state, and the three state withholding anchors for CT only. Each row below is
            ' counted according to which of these ids it carries.
            Dim iDedId_UC As Integer = RenbeTix.Deduction.FindIdByAnchor(cEnum.DedAnchor.StateUnemployment, "**")
            Dim iDedId_Inc As Integer = RenbeTix.Deduction.FindIdByAnchor(cEnum.DedAnchor.StateIncome, "**")
            Dim iDedId_Adj1 As Integer = RenbeTix.Deduction.FindIdByAnchor(cEnum.DedAnchor.StateWithhold1, "CT")
            Dim iDedId_Adj2 As Integer = RenbeTix.Deduction.FindIdByAnchor(cEnum.DedAnchor.StateWithhold2, "CT")
            Dim iDedId_Adj3 As Integer = RenbeTix.Deduction.FindIdByAnchor(cEnum.DedAnchor.StateWithhold3, "CT")

            mCTD = New RpDataType
            ' Weekly spans months 0 to 2 and weeks 0 to 7, and Monthly spans 0 to 3. The XML below
            ' reads weeks 1 to 5 of months 0 to 2 only.
            ReDim mCTD.Weekly(2, 7)
            ReDim mCTD.Monthly(3)

            ' Get the actual VALUES for each respective field:

            With iSQLQry
                ' Returns each deduction row of a hard-posted pay dated within the period whose
                ' deduction is one of the five ids above. The ids are inserted as numbers and the
                ' dates are bound as parameters.
                .Append("SELECT aPy.PayDate, aPyDed.IdCoDed, aPyDed.Pot, aPyDed.Amount")
                .Append(" FROM aPy INNER JOIN aPyDEd on aPy.Id = aPyDed.IdPy")
                .Append(" WHERE ((aPy.Status = " & cEnum.AcPostStatus.PostHard)
                .Append(") AND (aPy.PayDate BETWEEN ? AND ?))")
                .Append(" AND (aPyDed.IdCoDed = ")
                .Append(iDedId_UC)
                .Append(" OR aPyDed.IdCoDed = ")
                .Append(iDedId_Inc)
                .Append(" OR aPyDed.IdCoDed = ")
                .Append(iDedId_Adj1)
                .Append(" OR aPyDed.IdCoDed = ")
                .Append(iDedId_Adj2)
                .Append(" OR aPyDed.IdCoDed = ")
                .Append(iDedId_Adj3)
                .Append(")")

            End With
            AppState.Session.Co.Cmd.CommandText = iSQLQry.ToString
            ' OleDb binds ? placeholders by position, so the start date must be added before the
            ' end date. Clearing first drops parameters left on the shared session command, and
            ' clearing after the loop leaves it empty for the next query.
            AppState.Session.Co.Cmd.Parameters.Clear()
            AppState.Session.Co.Cmd.Parameters.Add("@StartDate", OleDb.OleDbType.Date).Value = MyBase.DateStart2
            AppState.Session.Co.Cmd.Parameters.Add("@EndDate", OleDb.OleDbType.Date).Value = MyBase.DateEnd2
            oRdr = AppState.Session.Co.Cmd.ExecuteReader
            Do While oRdr.Read

                dPayAmount = CDec(oRdr("Amount"))
                ' The pay day of month picks a seven-day bucket: days 1-7 are week 1, 8-14 week 2,
                ' 15-21 week 3, 22-28 week 4, and 29-31 week 5. A pay on the 30th therefore lands
                ' in week 5.
                iDay = CType(oRdr("PayDate"), Date).Day
                Select Case iDay
                    Case 1 To 7
                        iWeek = 1
                    Case 8 To 14
                        iWeek = 2
                    Case 15 To 21
                        iWeek = 3
                    Case 22 To 28
                        iWeek = 4
                    Case Else
                        iWeek = 5
                End Select

                ' Month index within the quarter, derived from the pay month and iQuarter; it
                ' selects the row of Weekly and the slot of Monthly.
                iMonth = CType(oRdr("PayDate"), Date).Month - (iQuarter * 3) - 1
                ' Unemployment and income rows only add their Pot to GrossWages and go no further.
                ' Adj1, Adj2 and Adj3 rows continue below, and any other id is skipped.
                Select Case CType(oRdr("IdCoDed"), Integer)
                    Case iDedId_UC, iDedId_Inc
                        mCTD.GrossWages += CDec(oRdr("Pot"))
                        ' Next Record
                        Continue Do
                    Case iDedId_Adj1, iDedId_Adj3
                        ' Do Nothing
                    Case iDedId_Adj2
                        ' DoNothing
                    Case Else
                        ' Next Record
                        Continue Do
                End Select

                ' Adj1 and Adj3 rows add their Pot to GrossCTWages, while Adj2 rows do not; all
                ' three add their Amount to withheld tax and to the week and month buckets.
                ' Example: an Adj1 row with Pot 2000 and Amount 95.50 paid on the 10th adds 2000
                ' to GrossCTWages, and 95.50 to CTTaxWithheld, week 2 and its month.
                If (CType(oRdr("IdCoDed"), Integer) <> iDedId_Adj2) Then
                    mCTD.GrossCTWages += CDec(oRdr("Pot"))
                End If
                mCTD.CTTaxWithheld += dPayAmount
                mCTD.Weekly(iMonth, iWeek) += dPayAmount
                mCTD.Monthly(iMonth) += dPayAmount

            Loop
            oRdr.Close()
            AppState.Session.Co.Cmd.Parameters.Clear()


            ' Quarterly sums the three month slots, not the weekly buckets.
            mCTD.Quarterly = mCTD.Monthly(0) + mCTD.Monthly(1) + mCTD.Monthly(2)

            ' **********************************************
            ' Credit and Payments (Line 12 and 13)
            With AppState.Session.Co.Cmd
                ' Sums hard-posted payment lines applied to this quarter for CT state withholding
                ' deposits whose line anchor is the prior return credit.
                .CommandText = "SELECT SUM(aPmtLine.Amount) AS Total" & _
                        " FROM (aCoDpo INNER JOIN (aCoDpoLine INNER JOIN aPmtLine" & _
                        " ON aCoDpoLine.Id = aPmtLine.IdCoDpoLine) ON aCoDpo.Id = aCoDpoLine.IdCoDpo)" & _
                        " INNER JOIN aPmt ON (aPmt.Id = aPmtLine.IdPmt) AND (aCoDpo.Id = aPmt.IdCoDpo)" & _
                        " WHERE aCoDpo.Anchor = " & cEnum.TaxAnchor.StateWithholding & _
                        " AND aCoDpo.TaxState = 'CT'" & _
                        " AND aCoDpoLine.Anchor = " & cEnum.TaxAnchorLine.State_Withholding_PriorReturnCreditApplied & _
                        " AND aPmt.QuarterApply = " & iQuarter & _
                        " AND aPmt.Status = " & cEnum.AcPostStatus.PostHard
                ' SUM yields DBNull when no line matches, so that case becomes zero. Otherwise the
                ' scalar is executed again and converted to Decimal.
                If IsDBNull(AppState.Session.Co.Cmd.ExecuteScalar) Then
                    mCTD.Credit = 0
                Else
                    mCTD.Credit = AppState.Session.Co.Cmd.ExecuteScalar
                End If

                ' The same query with the return payments line anchor gives Payments.
                .CommandText = "SELECT SUM(aPmtLine.Amount) AS Total" & _
                        " FROM (aCoDpo INNER JOIN (aCoDpoLine INNER JOIN aPmtLine" & _
                        " ON aCoDpoLine.Id = aPmtLine.IdCoDpoLine) ON aCoDpo.Id = aCoDpoLine.IdCoDpo)" & _
                        " INNER JOIN aPmt ON (aPmt.Id = aPmtLine.IdPmt) AND (aCoDpo.Id = aPmt.IdCoDpo)" & _
                        " WHERE aCoDpo.Anchor = " & cEnum.TaxAnchor.StateWithholding & _
                        " AND aCoDpo.TaxState = 'CT'" & _
                        " AND aCoDpoLine.Anchor = " & cEnum.TaxAnchorLine.State_Withholding_ReturnPayments & _
                        " AND aPmt.QuarterApply = " & iQuarter & _
                        " AND aPmt.Status = " & cEnum.AcPostStatus.PostHard
                If IsDBNull(AppState.Session.Co.Cmd.ExecuteScalar) Then
                    mCTD.Payments = 0
                Else
                    mCTD.Payments = AppState.Session.Co.Cmd.ExecuteScalar()
                End If

            End With
            ' Total Deposit
            mCTD.TotalDeposit = mCTD.Credit + mCTD.Payments

            ' **********************************************
            ' Net Tax Due
            mCTD.NetTaxDue = mCTD.CTTaxWithheld - mCTD.TotalDeposit

            Dim el As XmlElement
            Dim elTaxData As XmlElement
            Dim elParent As XmlElement
            Dim iperiod As Integer

            ' TotalDeposit is Credit plus Payments, and NetTaxDue is withheld tax minus that
            ' deposit. For example, 1500.00 withheld with 200.00 credit and 1000.00 payments gives
            ' a deposit of 1200.00 and net tax due of 300.00.
            elTaxData = Document.CreateElement("TaxData")

            el = Document.CreateElement("GrossWages")
            el.InnerText = Format(mCTD.GrossWages, "0.00")
            elTaxData.AppendChild(el)

            el = Document.CreateElement("GrossCTWages")
            el.InnerText = Format(mCTD.GrossCTWages, "0.00")
            elTaxData.AppendChild(el)

            el = Document.CreateElement("CTTaxWithheld")
            el.InnerText = Format(mCTD.CTTaxWithheld, "0.00")
            elTaxData.AppendChild(el)

            ' Credit & Payments
            el = Document.CreateElement("PriorCredit")
            el.InnerText = Format(mCTD.Credit, "0.00")
            elTaxData.AppendChild(el)
            el = Document.CreateElement("Payments")
            el.InnerText = Format(mCTD.Payments, "0.00")
            elTaxData.AppendChild(el)

            ' Total deposit
            el = Document.CreateElement("TotalDeposit")
            el.InnerText = Format(mCTD.TotalDeposit, "0.00")
            elTaxData.AppendChild(el)
            ' Net Tax Due
            el = Document.CreateElement("NetTaxDue")
            el.InnerText = Format(mCTD.NetTaxDue, "0.00")
            elTaxData.AppendChild(el)

            ' Penalty through TotalAmountDue start as 0.00 placeholders that UpdateTaxSummary
            ' overwrites. They must exist before it runs, because it selects each one by path.
            el = Document.CreateElement("Penalty")
            el.InnerText = "0.00"
            elTaxData.AppendChild(el)
            el = Document.CreateElement("Interest")
            el.InnerText = "0.00"
            elTaxData.AppendChild(el)
            el = Document.CreateElement("AdjustmentsTotal")
            el.InnerText = "0.00"
            elTaxData.AppendChild(el)
            el = Document.CreateElement("AmountCredited")
            el.InnerText = "0.00"
            elTaxData.AppendChild(el)
            el = Document.CreateElement("AmountRefunded")
            el.InnerText = "0.00"
            elTaxData.AppendChild(el)
            el = Document.CreateElement("TotalAmountDue")
            el.InnerText = "0.00"
            elTaxData.AppendChild(el)

            Document.DocumentElement.AppendChild(elTaxData)

            elParent = Document.CreateElement("LiabilityBreakout")
            ' RemittanceSchedule starts empty and is filled from the settings by UpdateTaxSummary.
            elTaxData = Document.CreateElement("RemittanceSchedule")
            elTaxData.InnerText = ""
            elParent.AppendChild(elTaxData)

            ' Month 1
            elTaxData = Document.CreateElement("Month1")
            ' Writes weeks 1 to 5 of the first month, followed by its monthly total. Week slot 0
            ' of Weekly never reaches the document.
            For iperiod = 1 To 5
                el = Document.CreateElement("Week" & CType(iperiod, String))
                el.InnerText = Format(mCTD.Weekly(0, iperiod), "0.00")
                elTaxData.AppendChild(el)
            Next
            el = Document.CreateElement("MonthlyTotal")
            el.InnerText = Format(mCTD.Monthly(0), "0.00")
            elTaxData.AppendChild(el)
            elParent.AppendChild(elTaxData)

            ' Month 2
            elTaxData = Document.CreateElement("Month2")
            For iperiod = 1 To 5
                el = Document.CreateElement("Week" & CType(iperiod, String))
                el.InnerText = Format(mCTD.Weekly(1, iperiod), "0.00")
                elTaxData.AppendChild(el)
            Next
            el = Document.CreateElement("MonthlyTotal")
            el.InnerText = Format(mCTD.Monthly(1), "0.00")
            elTaxData.AppendChild(el)
            elParent.AppendChild(elTaxData)

            ' Month 3
            elTaxData = Document.CreateElement("Month3")
            For iperiod = 1 To 5
                el = Document.CreateElement("Week" & CType(iperiod, String))
                el.InnerText = Format(mCTD.Weekly(2, iperiod), "0.00")
                elTaxData.AppendChild(el)
            Next
            el = Document.CreateElement("MonthlyTotal")
            el.InnerText = Format(mCTD.Monthly(2), "0.00")
            elTaxData.AppendChild(el)
            elParent.AppendChild(elTaxData)

            elTaxData = Document.CreateElement("QuarterlyTotal")
            elTaxData.InnerText = Format(mCTD.Quarterly, "0.00")
            elParent.AppendChild(elTaxData)
            ' LiabilityBreakout is appended after TaxData, and the page count is then fixed at
            ' one.
            Document.DocumentElement.AppendChild(elParent)

            ' Set the Page Count
            MyBase.LastPage2 = 1

            ' Call the Data Entry Routine....
            UpdateTaxSummary()
        End Sub

        ''' <summary>
        ''' Reads NetTaxDue from the document rather than from mCTD and never rewrites it, so it can
        ''' run any number of times without compounding. Penalty and interest are added to both
        ''' AdjustmentsTotal and TotalAmountDue; Credit and Refund are written but change neither.
        ''' </summary>
        Public Sub UpdateTaxSummary()

            Dim decTotal As Decimal = 0
            Dim decDE As Decimal
            Dim dAmount As Decimal
            Dim sliab As String = ""
            ' The node text and the settings are converted implicitly to Decimal, so non-numeric
            ' text throws.
            dAmount = Document.SelectSingleNode("//TaxData/NetTaxDue").InnerText

            'Liability Breakout
            sliab = ReadDefaultSetting("Remittance Schedule", "Weekly")
            ' The remittance schedule falls back to Weekly when no default setting exists.
            Document.SelectSingleNode("//LiabilityBreakout/RemittanceSchedule").InnerText = sliab

            'Penalty
            decDE = ReadSetting("Penalty", "0.00")
            decTotal += decDE
            ' Example: net tax due 300.00, penalty 25.00 and interest 5.00 give an adjustments
            ' total of 30.00 and a total amount due of 330.00.
            dAmount += decDE
            Document.SelectSingleNode("//TaxData/Penalty").InnerText = Format(decDE, "0.00")
            'Interest
            decDE = ReadSetting("Interest", "0.00")
            decTotal += decDE
            dAmount += decDE
            Document.SelectSingleNode("//TaxData/Interest").InnerText = Format(decDE, "0.00")
            'Adjustments Total
            Document.SelectSingleNode("//TaxData/AdjustmentsTotal").InnerText = Format(decTotal, "0.00")
            decDE = ReadSetting("Credit", "0.00")
            Document.SelectSingleNode("//TaxData/AmountCredited").InnerText = Format(decDE, "0.00")
            decDE = ReadSetting("Refund", "0.00")
            Document.SelectSingleNode("//TaxData/AmountRefunded").InnerText = Format(decDE, "0.00")

            'Total Amount due
            Document.SelectSingleNode("//TaxData/TotalAmountDue").InnerText = Format(dAmount, "0.00")

        End Sub

#End Region

#End Region

    End Class

End Namespace
