' Builds the household employment tax schedule report in two stages. CalculateTotals reads
' quarterly payroll addups and runs database queries to fill the pRpDataType totals and the
' pStateData list of state unemployment lines. BuildXmlReport then turns those values and the
' saved yes/no answers into the report's XML document, writing a few derived totals back into
' pRpDataType. Both stages share those two fields, so CalculateTotals must run first. Refresh and
' Print run the pair only when the user holds the payroll tax report permission, and the setup
' dialog's OK rebuilds the XML from the totals already held. Every query goes through the one
' session command, whose text and parameters are replaced between uses.
Imports RenbeTix
Imports RenbeTix.Support

#If RENBETIX Then

Namespace Reports
''' <summary>
''' Report values live per instance, while the caption, permission and record name are shared so the
''' static helpers can answer without an instance.
''' </summary>
Friend Class ScheduleHForm
    Inherits ReportBase

    ''' <summary>
    ''' CalculateTotals replaces this with a fresh zeroed value on each run and fills the wage, tax
    ''' and FUTA amounts; BuildXmlReport adds TotalFedTax and NetFedTaxes.
    ''' </summary>
    Private Structure RpDataType
        Public QuestionA As Boolean
        Public QuestionB As Boolean
        Public QuestionC As Boolean
        Public Question10 As Boolean
        Public Question11 As Boolean
        Public Question12 As Boolean
        Public Question1040 As Boolean
        Public QuestionPartIV As Boolean
        Public SocialSecurityWages As Decimal
        Public SocialSecurityTax As Decimal
        Public MedicareWages As Decimal
        Public MedicareTax As Decimal
        Public IncomeTax As Decimal
        Public TotalFedTax As Decimal
        Public EIC As Decimal
        Public NetFedTaxes As Decimal
        Public StateContribution As Decimal
        Public TotalSubjectToFUTA As Decimal
        Public FUTATaxA As Decimal
        Public Column_H As Decimal
        Public Column_I As Decimal
        Public Total_HI As Decimal
        Public AtRateAll As Decimal
        Public AtRateCredit As Decimal
        Public MaxCredit As Decimal
        Public FUTATaxB As Decimal
        Public AllTaxes As Decimal
    End Structure
    ''' <summary>
    ''' One state unemployment line: a run of consecutive quarters at the same rate for one state
    ''' deduction. dFrom and PeriodEnd bound both the pay-date query for wages and the quarter range
    ''' for payments.
    ''' </summary>
    Private Structure StateDataType
        Public IdCoDed As Integer
        Public IdCoDpoLine As Integer
        Public aName As String
        Public bNumber As String
        Public cTaxable As Decimal
        Public dFrom As Date
        Public PeriodEnd As Date
        Public eRate As Decimal
        Public CreditAt54 As Decimal
        Public gAtRate As Decimal
        Public hCredit As Decimal
        Public iPaid As Decimal
    End Structure

    ''' <summary>
    ''' Holding the totals between calls is what lets the setup dialog rebuild the XML without
    ''' recalculating.
    ''' </summary>
    Private pRpDataType As ScheduleHForm.RpDataType
    ''' <summary>
    ''' Cleared and refilled by each CalculateTotals call, in deduction abbreviation order and then
    ''' quarter order; its count decides whether the report needs two or three pages.
    ''' </summary>
    Private pStateData As New List(Of ScheduleHForm.StateDataType)

    Private Shared mReportCaption As String = "Household Employment Taxes"
    Private Shared mPermitted As RenbeTix.Support.cEnum.UserPermission = RenbeTix.Support.cEnum.UserPermission.Payroll_Tax_Reports
    Private Shared mWsRecord As String = "RpTX_ScheduleH"

    Friend Sub New()
        MyBase.New()
        Me.Identifier2 = cEnum.RpIdentifier.US_ScheduleH
        Me.ReportTitle = mReportCaption
        Me.HelpTopic = mWsRecord
        Me.IsForm = True
        ' Without the permission, Refresh and Print skip every calculation and only reset the
        ' report.
        Me.CanChangeLayout = HasRequiredPermission()
        ' The period spans quarters 0 through 3, the same four quarters CalculateTotals adds up.
        Me.DateStart2 = cGen.FirstDateOfQuarter(0)
        Me.DateEnd2 = cGen.LastDateOfQuarter(3)
        Me.ApplyPrinterSettings(True, False, "**", 0)
    End Sub

#Region " FormChild "
    Private Sub DisplayClickSetup() Handles bf_Display.ClickSetup
        With New ScheduleHSetupForm
            If .ShowDialog = DialogResult.OK Then
                ' Re-populate without showing
                Me.BuildXmlReport()
                Me.ShowDisplayWindow(False)
            End If
            .Dispose()
        End With
    End Sub
#End Region

#Region " Reporting "
    Friend Shared Function GetTitle() As String
        Return ScheduleHForm.mReportCaption
    End Function
    Friend Shared Function HasRequiredPermission() As Boolean
        Return AppState.Session.Permissions.Checked(mPermitted)
    End Function
    Friend Shared Function GetReportName() As String
        Return ScheduleHForm.mWsRecord
    End Function
    ''' <summary>
    ''' Unlike the setup click on the display, this rebuilds nothing; new answers show on the next
    ''' Refresh or Print.
    ''' </summary>
    Public Sub ShowSettings()
        With New ScheduleHSetupForm
            .ShowDialog()
            .Dispose()
        End With
    End Sub
    ''' <summary>
    ''' Recalculates before building, since BuildXmlReport only formats what CalculateTotals left in
    ''' the fields.
    ''' </summary>
    Friend Sub Refresh()
        If Not Me.CanChangeLayout Then
            Me.ResetReport()
            Me.ShowDisplayWindow(True)
        Else
            Me.CalculateTotals()
            Me.BuildXmlReport()
            Me.ShowDisplayWindow(True)
        End If
    End Sub

    ''' <summary>
    ''' eFile chooses between saving and printing. Either way the output is what the preceding
    ''' branch produced, which is a reset report when the permission is missing.
    ''' </summary>
    Friend Sub Print(ByVal Preset As System.Drawing.Printing.PrinterSettings, ByVal eFile As Boolean)
        If Not Me.CanChangeLayout Then
            Me.ResetReport()
        Else
            Me.SetDatesAndPrinter(Me.DateStart2, Me.DateEnd2, "2009", Preset)
            Me.CalculateTotals()
            Me.BuildXmlReport()
        End If
        If eFile Then
            Me.SaveReport()
        Else
            Me.PrintReport()
        End If
    End Sub

#End Region

#Region " Code "

    ''' <summary>
    ''' Gathers every amount the form needs into pRpDataType and pStateData; it must run again
    ''' whenever the underlying payroll or payment data may have changed.
    ''' </summary>
    Friend Sub CalculateTotals()
        ' Set some variables we will need
        Dim aSSTaxableWages As Decimal
        Dim aMedTaxableWages As Decimal
        Dim aFedSSTaxRate As Decimal
        Dim aFedSSWorkerRate As Decimal
        Dim aFedMedTaxRate As Decimal
        Dim aFedMedWorkerRate As Decimal
        Dim aStateRate(3) As Decimal
        Dim aState As AddupCalculator.PyAddupType
        Dim aStateData As ScheduleHForm.StateDataType

        ' Clear local structures
        aStateData = New ScheduleHForm.StateDataType
        ' A new structure zeroes every accumulator, so repeated runs don't add onto the previous
        ' totals.
        Me.pRpDataType = New ScheduleHForm.RpDataType

        ' Add up for each of the four quarters
        For aQuarter As Integer = 0 To 3
            Dim dFrom As Date = cGen.FirstDateOfQuarter(aQuarter)
            Dim dThru As Date = cGen.LastDateOfQuarter(aQuarter)
            ' Income tax and EIC amounts accumulate across all four quarterly addups. Each rate
            ' variable takes the value from the latest quarter whose addup holds that anchor, and
            ' stays 0 if none does, which makes the matching tax 0.
            aState = AddupCalculator.BuildPayrollAddup(dFrom, dThru, True, False)

            ' An empty DedData array has upper bound -1, so that quarter adds nothing.
            For aInner As Integer = 0 To aState.DedData.GetUpperBound(0)
                Select Case aState.DedData(aInner).Anchor
                    Case cEnum.DedAnchor.FedMedEr
                        aFedMedTaxRate = aState.DedData(aInner).Rate
                    Case cEnum.DedAnchor.FedMedEe
                        aFedMedWorkerRate = aState.DedData(aInner).Rate
                    Case cEnum.DedAnchor.FedSsEr
                        aFedSSTaxRate = aState.DedData(aInner).Rate
                    Case cEnum.DedAnchor.FedSsEe
                        aFedSSWorkerRate = aState.DedData(aInner).Rate
                    Case cEnum.DedAnchor.FedWH, cEnum.DedAnchor.FedWHMarital, cEnum.DedAnchor.FedPenaltyIncomeTax
                        Me.pRpDataType.IncomeTax += aState.DedData(aInner).Amount
                    Case cEnum.DedAnchor.FedEic, cEnum.DedAnchor.FedEic2, cEnum.DedAnchor.FedEic3
                        Me.pRpDataType.EIC += aState.DedData(aInner).Amount
                End Select
            Next
        Next aQuarter

        ' Calculate Social Security Taxable Wages
        Me.pRpDataType.SocialSecurityWages = 0
        ' Sums each employee's Pot on the employer Social Security deduction over active payrolls;
        ' the query carries no date filter, so it groups over every active payroll in the company
        ' data.
        AppState.Session.Co.Cmd.CommandText = "" _
        & "SELECT aPy.IdEm, SUM(aPyDed.Pot) AS Total " _
        & "FROM aCoDed INNER JOIN (aPy INNER JOIN aPyDed ON aPy.Id = aPyDed.IdPy) ON aCoDed.Id = aPyDed.IdCoDed " _
        & "WHERE aPy.Status = " & cEnum.RecordStatus.Active _
        & " AND aCoDed.Anchor = " & cEnum.DedAnchor.FedSsEr _
        & " GROUP BY aPy.IdEm"
        ' Only each row's Total is read; IdEm just keeps the sums apart per employee.
        Dim SS As OleDb.OleDbDataReader = AppState.Session.Co.Cmd.ExecuteReader
        Do While SS.Read
            ' The test is 1700 or more, and the whole total then counts, not just
            ' the part above it. An employee at 1699.99 adds nothing; one at 1700.00 adds 1700.00.
            ' This is the same 1700 written as YearlyLimit in BuildXmlReport.
            If CDec(SS("Total")) >= 1700 Then
                Me.pRpDataType.SocialSecurityWages += CDec(SS("Total"))
            End If
        Loop
        ' The same command object serves the next query, so this reader is closed before its
        ' CommandText is replaced.
        SS.Close()

        ' Calculate Medicare Taxable Wages
        Me.pRpDataType.MedicareWages = 0
        ' Same per-employee grouping and threshold as the Social Security wages, taken from the
        ' employer Medicare deduction instead.
        AppState.Session.Co.Cmd.CommandText = "" _
        & "SELECT aPy.IdEm, SUM(aPyDed.Pot) AS Total " _
        & "FROM aCoDed INNER JOIN (aPy INNER JOIN aPyDed ON aPy.Id = aPyDed.IdPy) ON aCoDed.Id = aPyDed.IdCoDed " _
        & "WHERE aPy.Status = " & cEnum.RecordStatus.Active _
        & " AND aCoDed.Anchor = " & cEnum.DedAnchor.FedMedEr _
        & " GROUP BY aPy.IdEm"
        Dim Medicare As OleDb.OleDbDataReader = AppState.Session.Co.Cmd.ExecuteReader
        Do While Medicare.Read
            If CDec(Medicare("Total")) >= 1700 Then
                Me.pRpDataType.MedicareWages += CDec(Medicare("Total"))
            End If
        Loop
        Medicare.Close()

        ' Compute the taxes
        Me.pRpDataType.SocialSecurityTax = cGen.Round(Me.pRpDataType.SocialSecurityWages * ((aFedSSTaxRate + aFedSSWorkerRate) / 100), cEnum.Round.Normal)
        ' Both taxes apply the combined employer and employee percentage. For 2000.00 of wages,
        ' 6.2 plus 6.2 gives 2000 × 12.4 / 100 = 248.00, and 1.45 plus 1.45 gives 58.00.
        Me.pRpDataType.MedicareTax = cGen.Round(Me.pRpDataType.MedicareWages * ((aFedMedTaxRate + aFedMedWorkerRate) / 100), cEnum.Round.Normal)

        ' Calculate federal unemployment tax
        ' Wages subject to FUTA
        Dim aFUTADeduction As Integer = RenbeTix.Deduction.FindIdByAnchor(cEnum.DedAnchor.FedUC, "**")
        ' FindIdByAnchor supplies the company's federal unemployment deduction id, and the query
        ' totals its Pot over all active payrolls.
        AppState.Session.Co.Cmd.CommandText = "" _
        & "SELECT Sum(aPyDed.Pot) AS Total " _
        & "FROM aPy INNER JOIN (aCoDed INNER JOIN aPyDed ON aCoDed.Id = aPyDed.IdCoDed) ON aPy.Id = aPyDed.IdPy " _
        & "WHERE aPy.Status = " & cEnum.RecordStatus.Active _
        & " AND aPyDed.IdCoDed = " & aFUTADeduction
        ' ExecuteScalar runs once for the null test and again for the value, and DBNull from no
        ' matching rows counts as 0. FUTATaxA then takes 0.8 percent, so 7000.00 subject to FUTA
        ' gives 56.00.
        If IsDBNull(AppState.Session.Co.Cmd.ExecuteScalar) Then
            Me.pRpDataType.TotalSubjectToFUTA = 0
        Else
            Me.pRpDataType.TotalSubjectToFUTA = AppState.Session.Co.Cmd.ExecuteScalar
        End If
        ' Compute the taxes
        Me.pRpDataType.FUTATaxA = cGen.Round(Me.pRpDataType.TotalSubjectToFUTA * 0.8D / 100, cEnum.Round.Normal)

        ' Fill pStateData
        Me.pStateData.Clear()
        AppState.Session.Co.Cmd.CommandText = "" _
        & "SELECT Id, TaxState, Rate0, Rate1, Rate2, Rate3, IdCoDpoLine " _
        & "FROM aCoDed " _
        & "WHERE aCoDed.Anchor = " & cEnum.DedAnchor.StateUc _
        & " AND aCoDed.Status = " & cEnum.RecordStatus.Active _
        & " ORDER BY Abbreviation"
        ' Each active state unemployment deduction is read with its four quarterly rates.
        Dim SUI As OleDb.OleDbDataReader = AppState.Session.Co.Cmd.ExecuteReader
        Do While SUI.Read
            ' Starting at -1 makes quarter 0 open a new line for any non-negative rate, and
            ' aFirstPass keeps that first switch from adding an empty line.
            Dim aLastRate As Decimal = -1
            Dim aFirstPass As Boolean = False
            aStateRate(0) = SUI("Rate0")
            aStateRate(1) = SUI("Rate1")
            aStateRate(2) = SUI("Rate2")
            aStateRate(3) = SUI("Rate3")

            For aQuarter As Integer = 0 To 3
                ' A rate change closes the open line and starts another. Rates 2.7, 2.7, 3.0, 3.0
                ' give two lines, quarters 0–1 at 2.7 and quarters 2–3 at 3.0; four different
                ' rates give four lines, and four equal rates give one.
                If aStateRate(aQuarter) <> aLastRate Then

                    ' Save off the last one
                    If aFirstPass Then Me.pStateData.Add(aStateData)

                    ' Start a new one
                    aStateData = New ScheduleHForm.StateDataType
                    aStateData.IdCoDed = SUI("Id")
                    aStateData.IdCoDpoLine = SUI("IdCoDpoLine")
                    Dim aAccountState As String = SUI("Taxstate")
                    aStateData.aName = aAccountState
                    aStateData.dFrom = cGen.FirstDateOfQuarter(aQuarter)
                    aStateData.PeriodEnd = cGen.LastDateOfQuarter(aQuarter)
                    aStateData.eRate = aStateRate(aQuarter)
                    aLastRate = aStateRate(aQuarter)
                    aFirstPass = True

                Else
                    ' Idential. Just extend the date in case this is the last one
                    aStateData.PeriodEnd = cGen.LastDateOfQuarter(aQuarter)
                End If
            Next aQuarter

            ' The line still open after quarter 3 is added here, so every state deduction
            ' contributes at least one line.
            Me.pStateData.Add(aStateData)
        Loop
        SUI.Close()

        ' We should now have all of the states in every quarter of the year
        ' Finish each line
        For aInner As Integer = 0 To Me.pStateData.Count - 1
            ' The list holds structures, so the indexer returns a copy. Every field below is set
            ' on this local and only takes effect once it is stored back at the end of the loop
            ' body.
            aStateData = Me.pStateData(aInner)

            ' Lets use a clsCoState object to get a handle on the state account number
            ' and the official name of the state
            aStateData.bNumber = (New clsCoState(aStateData.aName)).AccountUI

            ' cTaxable  Total amount paid
            AppState.Session.Co.Cmd.CommandText = "" _
            & "SELECT SUM(Pot) AS Total " _
            & "FROM aPy INNER JOIN aPyDed ON aPy.Id = aPyDed.IdPy " _
            & "WHERE aPyDed.IdCoDed = " & aStateData.IdCoDed _
            & " AND aPy.Status = " & cEnum.RecordStatus.Active _
            & " AND PayDate BETWEEN #" & cGen.SqlDate(aStateData.dFrom) & "# AND #" & cGen.SqlDate(aStateData.PeriodEnd) & "#"
            ' cTaxable totals Pot for this deduction on active payrolls paid between dFrom and
            ' PeriodEnd, and DBNull from no rows counts as 0.
            If IsDBNull(AppState.Session.Co.Cmd.ExecuteScalar) Then
                aStateData.cTaxable = 0
            Else
                aStateData.cTaxable = AppState.Session.Co.Cmd.ExecuteScalar
            End If

            ' CreditAt54   =   Total(cTaxable) times 5.4
            aStateData.CreditAt54 = cGen.Round(aStateData.cTaxable * 0.054D, cEnum.Round.Normal)

            ' gAtRate =   Total(cTaxable) times Contribution Rate
            aStateData.gAtRate = cGen.Round(aStateData.cTaxable * (aStateData.eRate / 100), cEnum.Round.Normal)

            ' hCredit =   CreditAt54 - gAtRate
            aStateData.hCredit = aStateData.CreditAt54 - aStateData.gAtRate
            ' Traced for 10000.00 taxable at a 2.7 rate: CreditAt54 is 540.00, gAtRate 270.00 and
            ' hCredit 270.00. At a 6.0 rate gAtRate is 600.00, and the negative difference is
            ' clamped to 0.
            If aStateData.hCredit < 0 Then aStateData.hCredit = 0

            ' iPaid
            ' Amounts paid on vou with a 93
            AppState.Session.Co.Cmd.CommandText = "" _
            & "SELECT SUM(Amount) AS Total " _
            & "FROM (aPmt INNER JOIN (aCoDpoLine INNER JOIN aPmtLine ON aCoDpoLine.Id = aPmtLine.IdCoDpoLine) ON aPmt.Id = aPmtLine.IdPmt) INNER JOIN aCoDed ON aCoDpoLine.Id = aCoDed.IdCoDpoLine " _
            & "WHERE aPmt.Status = " & cEnum.RecordStatus.Active _
            & " AND aCoDed.Anchor = " & cEnum.DedAnchor.StateUc _
            & " AND aCoDed.TaxState = ?" _
            & " AND aPmtLine.ApplyToLiability <> 0" _
            & " AND (aPmt.QuarterApply BETWEEN " & cGen.Quarter(aStateData.dFrom) & " AND " & cGen.Quarter(aStateData.PeriodEnd) & ")"
            ' The state goes in through the single positional ? parameter, with Nothing replaced
            ' by an empty string. The quarter range comes from cGen.Quarter of the line's first
            ' and last dates, so payments applied to any quarter the line spans are counted.
            AppState.Session.Co.Cmd.Parameters.Clear()
            AppState.Session.Co.Cmd.Parameters.AddWithValue("TaxState", If(aStateData.aName, ""))
            If IsDBNull(AppState.Session.Co.Cmd.ExecuteScalar) Then
                aStateData.iPaid = 0
            Else
                aStateData.iPaid = AppState.Session.Co.Cmd.ExecuteScalar
            End If
            ' Minus revoke
            AppState.Session.Co.Cmd.CommandText = "" _
            & "SELECT Sum(Amount) AS Total " _
            & "FROM aCoDpo INNER JOIN (aPmt INNER JOIN aPmtLine ON aPmt.Id = aPmtLine.IdPmt) ON aCoDpo.Id = aPmt.IdCoDpo " _
            & "WHERE aCoDpo.Anchor = 5" _
            & " AND aCoDpo.TaxState = ?" _
            & " AND aPmt.Status = " & cEnum.RecordStatus.Active _
            & " AND aPmtLine.ApplyToLiability <> 0" _
            & " AND aPmtLine.IsRefund <> 0" _
            & " AND (aPmt.QuarterApply BETWEEN " & cGen.Quarter(aStateData.dFrom) & " AND " & cGen.Quarter(aStateData.PeriodEnd) & ")"
            ' The refund total is added onto iPaid as stored in the data.
            AppState.Session.Co.Cmd.Parameters.Clear()
            AppState.Session.Co.Cmd.Parameters.AddWithValue("TaxState", If(aStateData.aName, ""))
            If Not IsDBNull(AppState.Session.Co.Cmd.ExecuteScalar) Then
                aStateData.iPaid += CDec(AppState.Session.Co.Cmd.ExecuteScalar)
            End If
            ' Clearing leaves no stale parameter on the shared command for the next line's
            ' cTaxable query.
            AppState.Session.Co.Cmd.Parameters.Clear()
            ' Save it back
            Me.pStateData(aInner) = aStateData
        Next aInner

        ' Totals
        For aInner As Integer = 0 To Me.pStateData.Count - 1
            aStateData = Me.pStateData(aInner)
            Me.pRpDataType.Column_H += aStateData.hCredit
            Me.pRpDataType.Column_I += aStateData.iPaid
        Next aInner

        ' Total H and I
        Me.pRpDataType.Total_HI = Me.pRpDataType.Column_H + Me.pRpDataType.Column_I

        ' Compute: at 6.2%...
        Me.pRpDataType.AtRateAll = cGen.Round(Me.pRpDataType.TotalSubjectToFUTA * 0.062D, cEnum.Round.Normal)
        ' Both rates apply to the whole FUTA wage total: 7000.00 gives AtRateAll 434.00 at 6.2
        ' percent and AtRateCredit 378.00 at 5.4 percent.
        Me.pRpDataType.AtRateCredit = cGen.Round(Me.pRpDataType.TotalSubjectToFUTA * 0.054D, cEnum.Round.Normal)

        ' Column J
        If Me.pRpDataType.Total_HI < Me.pRpDataType.AtRateCredit Then
            ' MaxCredit is the smaller of Total_HI and AtRateCredit. Continuing with 7000.00 and a
            ' Total_HI of 300.00, MaxCredit is 300.00 and FUTATaxB is 434.00 − 300.00 = 134.00;
            ' any Total_HI of 378.00 or more leaves FUTATaxB at 56.00.
            Me.pRpDataType.MaxCredit = Me.pRpDataType.Total_HI
        Else
            Me.pRpDataType.MaxCredit = Me.pRpDataType.AtRateCredit
        End If

        ' Column J
        Me.pRpDataType.FUTATaxB = Me.pRpDataType.AtRateAll - Me.pRpDataType.MaxCredit

    End Sub

    Friend Sub BuildXmlReport()
        Dim aElem As Xml.XmlElement
        Dim aElem1 As Xml.XmlElement
        Dim aElem2 As Xml.XmlElement
        Dim aElem4 As Xml.XmlElement
        Dim aValue As String
        Dim Q1QuestionH As Boolean, Q2QuestionH As Boolean, Q3QuestionH As Boolean
        Dim QuestionA As Boolean, QuestionB As Boolean, QuestionC As Boolean
        Dim aState As Integer, aStateClass As clsCoState
        Dim aStateData As ScheduleHForm.StateDataType
        Dim aCount As Integer

        ' Perform basic startup chores
        Me.BuildReportXml()
        Me.AddOutputTypes(True, True, True)
        Me.AddCompanyElement(True, True)
        Me.AppendPreparerElement()
        Me.WriteLayoutXml()

        ' Create elements for specific hard data we will need in each part
        aElem = Me.Document.CreateElement("Form")
        ' The limits are fixed text: 1700 renders as $1,700 and 1000 as $1,000.
        aElem1 = Me.Document.CreateElement("YearlyLimit")
        aElem1.InnerText = Format(1700D, "$#,##0")
        aElem.AppendChild(aElem1)
        aElem1 = Me.Document.CreateElement("QuarterlyLimit")
        aElem1.InnerText = Format(1000D, "$#,##0")
        aElem.AppendChild(aElem1)
        Me.Document.DocumentElement.AppendChild(aElem)

        aElem = Me.Document.CreateElement("ScheduleH")

        ' Question A
        aElem1 = Me.Document.CreateElement("QuestionA")
        ' Each answer defaults to Yes when unsaved, and its flag is true only for the exact text
        ' Yes; the raw text goes into the element.
        aValue = ReportPrinterBase.ReadSetting(cEnum.RpIdentifier.RpTX_ScheduleH, "**", 0, 5, "Question A", "Yes")
        QuestionA = If(aValue = "Yes", True, False)
        aElem1.InnerText = aValue
        aElem.AppendChild(aElem1)

        ' Question B
        aElem1 = Me.Document.CreateElement("QuestionB")
        aValue = ReportPrinterBase.ReadSetting(cEnum.RpIdentifier.RpTX_ScheduleH, "**", 0, 5, "Question B", "Yes")
        QuestionB = If(aValue = "Yes", True, False)
        aElem1.InnerText = aValue
        aElem.AppendChild(aElem1)

        ' Question C
        aElem1 = Me.Document.CreateElement("QuestionC")
        aValue = ReportPrinterBase.ReadSetting(cEnum.RpIdentifier.RpTX_ScheduleH, "**", 0, 5, "Question C", "Yes")
        QuestionC = If(aValue = "Yes", True, False)
        aElem1.InnerText = aValue
        aElem.AppendChild(aElem1)

        ' Social Security wages
        aElem1 = Me.Document.CreateElement("SocialSecurityWages")
        aElem1.InnerText = Format(Me.pRpDataType.SocialSecurityWages, "0.00")
        aElem.AppendChild(aElem1)

        ' Social Security Tax
        aElem1 = Me.Document.CreateElement("SocialSecurityTax")
        aElem1.InnerText = Format(Me.pRpDataType.SocialSecurityTax, "0.00")
        aElem.AppendChild(aElem1)

        ' Medicare wages
        aElem1 = Me.Document.CreateElement("MedicareWages")
        aElem1.InnerText = Format(Me.pRpDataType.MedicareWages, "0.00")
        aElem.AppendChild(aElem1)

        ' Medicare Tax
        aElem1 = Me.Document.CreateElement("MedicareTax")
        aElem1.InnerText = Format(Me.pRpDataType.MedicareTax, "0.00")
        aElem.AppendChild(aElem1)

        ' Income Tax
        aElem1 = Me.Document.CreateElement("IncomeTax")
        aElem1.InnerText = Format(Me.pRpDataType.IncomeTax, "0.00")
        aElem.AppendChild(aElem1)

        ' Total Federal Tax
        ' Only apply taxes on lines 1-3 if QuestionA is YES.
        If ReportPrinterBase.ReadSetting(cEnum.RpIdentifier.RpTX_ScheduleH, "**", 0, 5, "Question A", "Yes") = "Yes" Then
            ' With Question A not Yes, only income tax counts. For example, 248.00 + 58.00 +
            ' 500.00 gives 806.00 with Yes, and 500.00 otherwise.
            Me.pRpDataType.TotalFedTax = Me.pRpDataType.SocialSecurityTax + Me.pRpDataType.MedicareTax + Me.pRpDataType.IncomeTax
        Else
            Me.pRpDataType.TotalFedTax = Me.pRpDataType.IncomeTax
        End If
        aElem1 = Me.Document.CreateElement("TotalFedTax")
        aElem1.InnerText = Format(Me.pRpDataType.TotalFedTax, "0.00")
        aElem.AppendChild(aElem1)

        ' EIC
        aElem1 = Me.Document.CreateElement("EIC")
        aElem1.InnerText = Format(Me.pRpDataType.EIC, "0.00")
        aElem.AppendChild(aElem1)

        ' Net Federal Taxes
        Me.pRpDataType.NetFedTaxes = Me.pRpDataType.TotalFedTax + Me.pRpDataType.EIC
        aElem1 = Me.Document.CreateElement("NetFedTaxes")
        aElem1.InnerText = Format(Me.pRpDataType.NetFedTaxes, "0.00")
        aElem.AppendChild(aElem1)

        ' Part III
        ' Add up the state contributions for the state chosen in the settings.
        aState = CInt(ReportPrinterBase.ReadDefaultSetting(cEnum.RpIdentifier.RpTX_ScheduleH, "Id State", "1"))
        ' The state is the saved Id State setting, 1 when unsaved, converted with CInt, so a
        ' non-numeric stored value throws here.
        aStateClass = New clsCoState(aState)
        ' Unlike iPaid in CalculateTotals, this payment total has no QuarterApply range. It covers
        ' every active payment to that state's unemployment deduction, and the refund total below
        ' is added on the same way.
        AppState.Session.Co.Cmd.CommandText = "" _
        & "SELECT SUM(Amount) AS Total " _
        & "FROM (aPmt INNER JOIN (aCoDpoLine INNER JOIN aPmtLine ON aCoDpoLine.Id = aPmtLine.IdCoDpoLine) ON aPmt.Id = aPmtLine.IdPmt) INNER JOIN aCoDed ON aCoDpoLine.Id = aCoDed.IdCoDpoLine " _
        & "WHERE aPmt.Status = " & cEnum.RecordStatus.Active _
        & " AND aCoDed.Anchor = " & cEnum.DedAnchor.StateUc _
        & " AND aCoDed.TaxState = ?" _
        & " AND aPmtLine.ApplyToLiability <> 0"
        AppState.Session.Co.Cmd.Parameters.Clear()
        AppState.Session.Co.Cmd.Parameters.AddWithValue("TaxState", If(aStateClass.Abbreviation, ""))
        If IsDBNull(AppState.Session.Co.Cmd.ExecuteScalar) Then
            Me.pRpDataType.StateContribution = 0
        Else
            Me.pRpDataType.StateContribution = AppState.Session.Co.Cmd.ExecuteScalar
        End If
        ' Minus Revokes
        AppState.Session.Co.Cmd.CommandText = "" _
        & "SELECT Sum(Amount) AS Total " _
        & "FROM aCoDpo INNER JOIN (aPmt INNER JOIN aPmtLine ON aPmt.Id = aPmtLine.IdPmt) ON aCoDpo.Id = aPmt.IdCoDpo " _
        & "WHERE aCoDpo.Anchor = 5" _
        & " AND aCoDpo.TaxState = ?" _
        & " AND aPmt.Status = " & cEnum.RecordStatus.Active _
        & " AND aPmtLine.ApplyToLiability <> 0" _
        & " AND aPmtLine.IsRefund <> 0"
        AppState.Session.Co.Cmd.Parameters.Clear()
        AppState.Session.Co.Cmd.Parameters.AddWithValue("TaxState", If(aStateClass.Abbreviation, ""))
        If Not IsDBNull(AppState.Session.Co.Cmd.ExecuteScalar) Then
            Me.pRpDataType.StateContribution += CDec(AppState.Session.Co.Cmd.ExecuteScalar)
        End If
        ' Clearing leaves the shared command without a parameter. After this, two or fewer state
        ' lines fit by page 2, while three or more need a third page.
        AppState.Session.Co.Cmd.Parameters.Clear()

        ' Figure out how many pages required for part c
        If Me.pStateData.Count <= 2 Then Me.LastPage2 = 2 Else Me.LastPage2 = 3

        ' Question 10
        aElem1 = Me.Document.CreateElement("Question10")
        aValue = ReportPrinterBase.ReadSetting(cEnum.RpIdentifier.RpTX_ScheduleH, "**", 0, 5, "Question 10", "Yes")
        Q1QuestionH = If(aValue = "Yes", True, False)
        aElem1.InnerText = aValue
        aElem.AppendChild(aElem1)

        ' Question 11
        aElem1 = Me.Document.CreateElement("Question11")
        aValue = ReportPrinterBase.ReadSetting(cEnum.RpIdentifier.RpTX_ScheduleH, "**", 0, 5, "Question 11", "Yes")
        Q2QuestionH = If(aValue = "Yes", True, False)
        aElem1.InnerText = aValue
        aElem.AppendChild(aElem1)

        ' Question 12
        aElem1 = Me.Document.CreateElement("Question12")
        aValue = ReportPrinterBase.ReadSetting(cEnum.RpIdentifier.RpTX_ScheduleH, "**", 0, 5, "Question 12", "Yes")
        Q3QuestionH = If(aValue = "Yes", True, False)
        aElem1.InnerText = aValue
        aElem.AppendChild(aElem1)

        ' Column A - State where UI was paid.
        aElem1 = Me.Document.CreateElement("StateWhereUIPaid")
        ' These columns come from the chosen state's own record, not from pStateData.
        aElem1.InnerText = aStateClass.Name
        aElem.AppendChild(aElem1)

        ' Column B - State ID Number
        aElem1 = Me.Document.CreateElement("StateId")
        aElem1.InnerText = aStateClass.AccountUI
        aElem.AppendChild(aElem1)

        ' Column C - State Contribution
        aElem1 = Me.Document.CreateElement("StateContribution")
        aElem1.InnerText = Format(Me.pRpDataType.StateContribution, "0.00")
        aElem.AppendChild(aElem1)

        ' Line 17 - Total Subject to FUTA
        aElem1 = Me.Document.CreateElement("TotalSubjectToFUTA")
        aElem1.InnerText = Format(Me.pRpDataType.TotalSubjectToFUTA, "0.00")
        aElem.AppendChild(aElem1)

        ' Line 18 - Federal Unemployment Tax
        aElem1 = Me.Document.CreateElement("FUTATaxA")
        aElem1.InnerText = Format(Me.pRpDataType.FUTATaxA, "0.00")
        aElem.AppendChild(aElem1)

        ' Part V 
        aCount = 0
        aElem1 = Me.Document.CreateElement("StateData")
        ' Lines are numbered from 1 in list order.
        For Each aStateData In Me.pStateData
            aCount += 1
            aElem2 = Me.Document.CreateElement("State")
            aElem2.SetAttribute("Number", aCount)

            aElem4 = Me.Document.CreateElement("aName")
            aElem4.InnerText = aStateData.aName
            aElem2.AppendChild(aElem4)
            aElem4 = Me.Document.CreateElement("bNumber")
            aElem4.InnerText = aStateData.bNumber
            aElem2.AppendChild(aElem4)
            aElem4 = Me.Document.CreateElement("cTaxable")
            aElem4.InnerText = Format(aStateData.cTaxable, "0.00")
            aElem2.AppendChild(aElem4)
            aElem4 = Me.Document.CreateElement("dFrom")
            aElem4.InnerText = Format(aStateData.dFrom, "MM/dd/yyyy")
            aElem2.AppendChild(aElem4)
            aElem4 = Me.Document.CreateElement("dTo")
            aElem4.InnerText = Format(aStateData.PeriodEnd, "MM/dd/yyyy")
            aElem2.AppendChild(aElem4)
            aElem4 = Me.Document.CreateElement("eRate")

            ' Two decimals
            ' Watch out for the FTB where the rate looks 0.00 but is actually some small fraction
            If Math.Abs(aStateData.eRate) < 0.000001D Then aStateData.eRate = 0
            ' Zeroing changes only this loop copy, not the list entry. The format keeps two to six
            ' decimals, so 2.7 prints 2.70 and 3.125 prints 3.125.
            aElem4.InnerText = Format(aStateData.eRate, "0.00####")
            aElem2.AppendChild(aElem4)
            aElem4 = Me.Document.CreateElement("fAt54")
            aElem4.InnerText = Format(aStateData.CreditAt54, "0.00")
            aElem2.AppendChild(aElem4)
            aElem4 = Me.Document.CreateElement("gAtRate")
            aElem4.InnerText = Format(aStateData.gAtRate, "0.00")
            aElem2.AppendChild(aElem4)
            aElem4 = Me.Document.CreateElement("hCredit")
            aElem4.InnerText = Format(aStateData.hCredit, "0.00")
            aElem2.AppendChild(aElem4)
            aElem4 = Me.Document.CreateElement("iPaid")
            aElem4.InnerText = Format(aStateData.iPaid, "0.00")
            aElem2.AppendChild(aElem4)
            aElem1.AppendChild(aElem2)
        Next
        aElem.AppendChild(aElem1)

        ' Columns
        aElem1 = Me.Document.CreateElement("ColumnH")
        aElem1.InnerText = Format(Me.pRpDataType.Column_H, "0.00")
        aElem.AppendChild(aElem1)
        aElem1 = Me.Document.CreateElement("ColumnI")
        aElem1.InnerText = Format(Me.pRpDataType.Column_I, "0.00")
        aElem.AppendChild(aElem1)
        aElem1 = Me.Document.CreateElement("TotalHI")
        aElem1.InnerText = Format(Me.pRpDataType.Total_HI, "0.00")
        aElem.AppendChild(aElem1)
        ' TotalSubjectToFUTA is written a second time, so ScheduleH holds two elements of that
        ' name.
        aElem1 = Me.Document.CreateElement("TotalSubjectToFUTA")
        aElem1.InnerText = Format(Me.pRpDataType.TotalSubjectToFUTA, "0.00")
        aElem.AppendChild(aElem1)
        aElem1 = Me.Document.CreateElement("AtRateAll")
        aElem1.InnerText = Format(Me.pRpDataType.AtRateAll, "0.00")
        aElem.AppendChild(aElem1)
        aElem1 = Me.Document.CreateElement("AtRateCredit")
        aElem1.InnerText = Format(Me.pRpDataType.AtRateCredit, "0.00")
        aElem.AppendChild(aElem1)
        aElem1 = Me.Document.CreateElement("MaxCredit")
        aElem1.InnerText = Format(Me.pRpDataType.MaxCredit, "0.00")
        aElem.AppendChild(aElem1)
        aElem1 = Me.Document.CreateElement("FUTATaxB")
        aElem1.InnerText = Format(Me.pRpDataType.FUTATaxB, "0.00")
        aElem.AppendChild(aElem1)

        ' Line 25
        aElem1 = Me.Document.CreateElement("FinalFedTaxes")
        If QuestionA = True Or QuestionB = True Then
            ' Don't change the value
        ElseIf QuestionC = True Then
            Me.pRpDataType.NetFedTaxes = 0
        End If
        aElem1.InnerText = Format(Me.pRpDataType.NetFedTaxes, "0.00")
        aElem.AppendChild(aElem1)

        ' Line 27
        aElem1 = Me.Document.CreateElement("TotalTaxes")
        ' For example, NetFedTaxes 806.00 plus FUTATaxA 56.00 gives 862.00 when all three are Yes;
        ' with FUTATaxB 134.00 it gives 940.00.
        If Q1QuestionH = True And Q2QuestionH = True And Q3QuestionH = True Then
            aElem1.InnerText = Format(Me.pRpDataType.NetFedTaxes + Me.pRpDataType.FUTATaxA, "0.00")
        Else
            aElem1.InnerText = Format(Me.pRpDataType.NetFedTaxes + Me.pRpDataType.FUTATaxB, "0.00")
        End If
        aElem.AppendChild(aElem1)

        ' The 1040 and Part IV answers go out as raw text and feed no calculation.
        aElem1 = Me.Document.CreateElement("Question1040")
        aElem1.InnerText = ReportPrinterBase.ReadSetting(cEnum.RpIdentifier.RpTX_ScheduleH, "**", 0, 5, "Question 1040", "Yes")
        aElem.AppendChild(aElem1)

        aElem1 = Me.Document.CreateElement("QuestionPartIV")
        aElem1.InnerText = ReportPrinterBase.ReadSetting(cEnum.RpIdentifier.RpTX_ScheduleH, "**", 0, 5, "Question Part IV", "Yes")
        aElem.AppendChild(aElem1)

        ' ScheduleH is appended last, after the Form element under the document root.
        Me.Document.DocumentElement.AppendChild(aElem)

    End Sub

#End Region

End Class
End Namespace
#End If
