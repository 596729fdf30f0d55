' Inserts preset deduction rows into the aCoDed table of a company database, one row per call,
' chosen by a DedAnchor value. Both procedures follow the same path. They reserve the next
' deduction id, look up the federal "**" DPO line id, and build a 70-character flag string through
' cGen.SetFlags. They then read aCoDed's column layout, fill one new row, insert it through a
' command builder and pass the new id to Dbase_CreateJobLink with ByEePre. CreateAnchorDed covers
' the cafeteria, dependent-care, HSA, garnishment and advance anchors; CreateFutureDed covers
' savings bond, union dues and charity.
Imports RenbeTix.Support
Imports RenbeTix.Support.cEnum
Imports System.Data.OleDb

Partial Public Class cDbCompany

#Region " Private Procedures "

    ''' <summary>
    ''' Adds one deduction row for the given anchor, then links it to jobs. The id, DPO line and
    ''' flag lookups run before the Try, so a failure there reaches the caller. A failure in the
    ''' insert or the job link is only shown in a message box. The Sub returns nothing, so the
    ''' caller cannot tell whether the row was created. sConn is passed ByRef but is never
    ''' reassigned here.
    ''' </summary>
    Private Shared Sub CreateAnchorDed(ByRef sConn As OleDbConnection, ByVal eAnchor As DedAnchor)
        ' Taken from Find_NextIdCoDed before the insert. It is written into both Id and IdHook, so
        ' the new row refers to itself.
        Dim nIdCoDed As Integer
        Dim nIdCoDpoLine As Integer
        ' Passed to cGen.SetFlags, and stored in the Pattern column of the cafeteria,
        ' dependent-care and advance rows.
        Dim nPattern As Integer
        ' Starts as seventy "0" characters. Whatever SetFlags returns is stored unchanged in the
        ' Flags column of the row built below.
        Dim sFlags As String = New String("0"c, 70)

        ' find the next id
        nIdCoDed = Find_NextIdCoDed(sConn)

        ' Only the two cafeteria anchors and FSA_DepCare get 1663. Every other listed anchor gets
        ' 0, and an unlisted anchor leaves nPattern at its Integer default of 0. Changing a value
        ' here changes the flags built by SetFlags, and also the Pattern column of rows that store
        ' nPattern.
        Select Case eAnchor
            Case DedAnchor.CafePlan
                nPattern = 1663
            Case DedAnchor.CafePlanAlt
                nPattern = 1663
            Case DedAnchor.FSA_DepCare
                nPattern = 1663
            ' For garnishment and both HSA anchors, this 0 only reaches SetFlags. Their rows write
            ' DedPatternType.None into Pattern instead of nPattern.
            Case DedAnchor.Garnishment
                nPattern = 0
            Case DedAnchor.AdvWages
                nPattern = 0
            Case DedAnchor.AdvTips
                nPattern = 0
            Case DedAnchor.HSA_Emp, DedAnchor.HSA_Cpy
                nPattern = 0
        End Select

        ' find the next id
        nIdCoDpoLine = Find_IdCoDpoLine(sConn, DpoLineAnchor.Fed, "**")
        ' Runs outside the Try, so an exception from SetFlags goes to the caller rather than to
        ' the message box below.
        sFlags = cGen.SetFlags(sConn, sFlags, nPattern)

        Try
            ' get the data table
            Dim da As New OleDbDataAdapter
            ' TOP 1 limits the read to at most one existing row. The table is filled only to get
            ' aCoDed's columns for NewRow and for the command builder. On an empty table Fill
            ' still creates the columns, so the first deduction can be inserted too.
            da.SelectCommand = New OleDbCommand("SELECT TOP 1 * FROM aCoDed", sConn)
            ' cb is never read, but constructing it attaches the builder to da. That lets Update
            ' generate an INSERT from the SELECT above. Without this line da has no insert command
            ' and Update throws.
            Dim cb As New OleDbCommandBuilder(da)
            Dim dt As New DataTable
            ' Any existing row loaded here stays Unchanged, so Update later sends only the newly
            ' added row.
            da.Fill(dt)

            ' create a new row
            Dim dr As DataRow = dt.NewRow
            ' Every branch sets the same list of columns. They differ only in title, abbreviation,
            ' list position, payer, pattern, calculation, wage base, W2 code, report code and the
            ' two modifier codes. A new aCoDed column that needs a value has to be added to each
            ' branch here and in CreateFutureDed. An anchor with no branch leaves the row's
            ' columns unset, and whatever the insert then does is caught below.
            Select Case eAnchor
                Case DedAnchor.CafePlan
                    ' define the new row
                    dr("Id") = nIdCoDed
                    dr("IdCoDpoLine") = nIdCoDpoLine
                    dr("Status") = Status.Active
                    dr("SId") = 0
                    dr("RecordType") = RecordType.UserDefined
                    dr("Title") = "Cafeteria Plan"
                    dr("Abbreviation") = "Cafe"
                    ' List positions run from 10920 to 10925 in this procedure and from 10940 to
                    ' 10942 in CreateFutureDed. HSA_Emp, HSA_Cpy and Garnishment all use 10923.
                    dr("ListPosition") = 10920
                    dr("TaxDed") = TaxDed.Ded
                    dr("Payer") = cEnum.DedPayer.Emp
                    dr("Anchor") = DedAnchor.CafePlan
                    dr("SAnchor") = 0
                    ' IdHook equals the row's own Id, which matches IsPaired being False on every
                    ' row built here.
                    dr("IdHook") = nIdCoDed
                    dr("IsPaired") = False
                    dr("Pattern") = nPattern
                    dr("PatternType") = DedPatternType.ByEePre
                    dr("Flags") = sFlags
                    ' "**" matches the state code passed to Find_IdCoDpoLine above. Keep the
                    ' two in step if either one changes.
                    dr("TaxState") = "**"
                    dr("StateSetup") = False
                    dr("IsLocalTax") = False
                    dr("Calculation") = DedCalculation.FromW2
                    dr("Rate0") = 0
                    dr("Rate1") = 0
                    dr("Rate2") = 0
                    dr("Rate3") = 0
                    dr("Basis") = 0
                    ' WageBase is -1 for every row in this file except FSA_DepCare (5000) and the
                    ' two HSA rows (1150).
                    dr("WageBase") = -1
                    dr("Priority") = DedPriority.Normal
                    dr("W2Code") = ""
                    dr("TaxEntityCode") = ""
                    ' TaxTypeCode gets a single space, while W2Code and TaxEntityCode get empty
                    ' strings. Every branch in the file follows this, except that HSA_Cpy writes
                    ' "W" into W2Code.
                    dr("TaxTypeCode") = " "
                    dr("ReportCode") = ReportCode.None
                    dr("ModCodeC") = cEnum.DedModCodeC.CALCNP
                    dr("ModCodeE") = cEnum.DedModCodeE.EE_NP
                    ' A fresh GUID is made per row, so two calls with the same anchor give
                    ' distinct DedGUID values as well as distinct ids.
                    dr("DedGUID") = System.Guid.NewGuid.ToString
                ' Copies the CafePlan row except for title, abbreviation, ListPosition 10921 and
                ' Anchor.
                Case DedAnchor.CafePlanAlt
                    ' define the new row
                    dr("Id") = nIdCoDed
                    dr("IdCoDpoLine") = nIdCoDpoLine
                    dr("Status") = Status.Active
                    dr("SId") = 0
                    dr("RecordType") = RecordType.UserDefined
                    dr("Title") = "Cafeteria Plan Alt"
                    dr("Abbreviation") = "Cafe Alt"
                    dr("ListPosition") = 10921
                    dr("TaxDed") = TaxDed.Ded
                    dr("Payer") = cEnum.DedPayer.Emp
                    dr("Anchor") = DedAnchor.CafePlanAlt
                    dr("SAnchor") = 0
                    dr("IdHook") = nIdCoDed
                    dr("IsPaired") = False
                    dr("Pattern") = nPattern
                    dr("PatternType") = DedPatternType.ByEePre
                    dr("Flags") = sFlags
                    dr("TaxState") = "**"
                    dr("StateSetup") = False
                    dr("IsLocalTax") = False
                    dr("Calculation") = DedCalculation.FromW2
                    dr("Rate0") = 0
                    dr("Rate1") = 0
                    dr("Rate2") = 0
                    dr("Rate3") = 0
                    dr("Basis") = 0
                    dr("WageBase") = -1
                    dr("Priority") = DedPriority.Normal
                    dr("W2Code") = ""
                    dr("TaxEntityCode") = ""
                    dr("TaxTypeCode") = " "
                    dr("ReportCode") = ReportCode.None
                    dr("ModCodeC") = cEnum.DedModCodeC.CALCNP
                    dr("ModCodeE") = cEnum.DedModCodeE.EE_NP
                    dr("DedGUID") = System.Guid.NewGuid.ToString
                ' Differs from the cafeteria rows only in title, abbreviation, ListPosition 10922,
                ' Anchor, WageBase 5000 and ReportCode.DepCare.
                Case DedAnchor.FSA_DepCare
                    ' define the new row
                    dr("Id") = nIdCoDed
                    dr("IdCoDpoLine") = nIdCoDpoLine
                    dr("Status") = Status.Active
                    dr("SId") = 0
                    dr("RecordType") = RecordType.UserDefined
                    dr("Title") = "Flex Spending Acct (Dep Care)"
                    dr("Abbreviation") = "FSA DCAP"
                    dr("ListPosition") = 10922
                    dr("TaxDed") = TaxDed.Ded
                    dr("Payer") = cEnum.DedPayer.Emp
                    dr("Anchor") = DedAnchor.FSA_DepCare
                    dr("SAnchor") = 0
                    dr("IdHook") = nIdCoDed
                    dr("IsPaired") = False
                    dr("Pattern") = nPattern
                    dr("PatternType") = DedPatternType.ByEePre
                    dr("Flags") = sFlags
                    dr("TaxState") = "**"
                    dr("StateSetup") = False
                    dr("IsLocalTax") = False
                    dr("Calculation") = DedCalculation.FromW2
                    dr("Rate0") = 0
                    dr("Rate1") = 0
                    dr("Rate2") = 0
                    dr("Rate3") = 0
                    dr("Basis") = 0
                    dr("WageBase") = 5000
                    dr("Priority") = DedPriority.Normal
                    dr("W2Code") = ""
                    dr("TaxEntityCode") = ""
                    dr("TaxTypeCode") = " "
                    dr("ReportCode") = ReportCode.DepCare
                    dr("ModCodeC") = cEnum.DedModCodeC.CALCNP
                    dr("ModCodeE") = cEnum.DedModCodeE.EE_NP
                    dr("DedGUID") = System.Guid.NewGuid.ToString
                ' Unlike the cafeteria rows, this uses FromRate0, WageBase 1150 and the
                ' CALCCL/EE_CL modifier codes, and writes DedPatternType.None into Pattern.
                Case DedAnchor.HSA_Emp
                    ' define the new row
                    dr("Id") = nIdCoDed
                    dr("IdCoDpoLine") = nIdCoDpoLine
                    dr("Status") = Status.Active
                    dr("SId") = 0
                    dr("RecordType") = RecordType.UserDefined
                    dr("Title") = "Health Savings - Employee"
                    dr("Abbreviation") = "HSA-E"
                    dr("ListPosition") = 10923
                    dr("TaxDed") = TaxDed.Ded
                    dr("Payer") = cEnum.DedPayer.Emp
                    dr("Anchor") = DedAnchor.HSA_Emp
                    dr("SAnchor") = 0
                    dr("IdHook") = nIdCoDed
                    dr("IsPaired") = False
                    ' Writes DedPatternType.None rather than nPattern. nPattern is 0 for this
                    ' anchor and only shapes the Flags string.
                    dr("Pattern") = DedPatternType.None
                    dr("PatternType") = DedPatternType.ByEePre
                    dr("Flags") = sFlags
                    dr("TaxState") = "**"
                    dr("StateSetup") = False
                    dr("IsLocalTax") = False
                    dr("Calculation") = DedCalculation.FromRate0
                    dr("Rate0") = 0
                    dr("Rate1") = 0
                    dr("Rate2") = 0
                    dr("Rate3") = 0
                    dr("Basis") = 0
                    dr("WageBase") = 1150D
                    dr("Priority") = DedPriority.Normal
                    dr("W2Code") = ""
                    dr("TaxEntityCode") = ""
                    dr("TaxTypeCode") = " "
                    dr("ReportCode") = ReportCode.None
                    dr("ModCodeC") = cEnum.DedModCodeC.CALCCL
                    dr("ModCodeE") = cEnum.DedModCodeE.EE_CL
                    dr("DedGUID") = System.Guid.NewGuid.ToString
                ' Mirrors HSA_Emp as a company-paid row: Payer is Cpy, PatternType is ByCoCpy and
                ' W2Code is "W". The other columns match the employee row.
                Case DedAnchor.HSA_Cpy
                    ' define the new row
                    dr("Id") = nIdCoDed
                    dr("IdCoDpoLine") = nIdCoDpoLine
                    dr("Status") = Status.Active
                    dr("SId") = 0
                    dr("RecordType") = RecordType.UserDefined
                    dr("Title") = "Health Savings - Company"
                    dr("Abbreviation") = "HSA-C"
                    dr("ListPosition") = 10923
                    dr("TaxDed") = TaxDed.Ded
                    dr("Payer") = cEnum.DedPayer.Cpy
                    dr("Anchor") = DedAnchor.HSA_Cpy
                    dr("SAnchor") = 0
                    dr("IdHook") = nIdCoDed
                    dr("IsPaired") = False
                    dr("Pattern") = DedPatternType.None
                    dr("PatternType") = DedPatternType.ByCoCpy
                    dr("Flags") = sFlags
                    dr("TaxState") = "**"
                    dr("StateSetup") = False
                    dr("IsLocalTax") = False
                    dr("Calculation") = DedCalculation.FromRate0
                    dr("Rate0") = 0
                    dr("Rate1") = 0
                    dr("Rate2") = 0
                    dr("Rate3") = 0
                    dr("Basis") = 0
                    dr("WageBase") = 1150D
                    dr("Priority") = DedPriority.Normal
                    dr("W2Code") = "W"
                    dr("TaxEntityCode") = ""
                    dr("TaxTypeCode") = " "
                    dr("ReportCode") = ReportCode.None
                    dr("ModCodeC") = cEnum.DedModCodeC.CALCCL
                    dr("ModCodeE") = cEnum.DedModCodeE.EE_CL
                    dr("DedGUID") = System.Guid.NewGuid.ToString
                ' Uses the CourtOrder calculation with all four rates and Basis at 0, and writes
                ' DedPatternType.None into Pattern like the HSA rows.
                Case DedAnchor.Garnishment
                    ' define the new row
                    dr("Id") = nIdCoDed
                    dr("IdCoDpoLine") = nIdCoDpoLine
                    dr("Status") = Status.Active
                    dr("SId") = 0
                    dr("RecordType") = RecordType.UserDefined
                    dr("Title") = "Garnishment"
                    dr("Abbreviation") = "Garnish"
                    dr("ListPosition") = 10923
                    dr("TaxDed") = TaxDed.Ded
                    dr("Payer") = cEnum.DedPayer.Emp
                    dr("Anchor") = DedAnchor.Garnishment
                    dr("SAnchor") = 0
                    dr("IdHook") = nIdCoDed
                    dr("IsPaired") = False
                    dr("Pattern") = DedPatternType.None
                    dr("PatternType") = DedPatternType.ByEePre
                    dr("Flags") = sFlags
                    dr("TaxState") = "**"
                    dr("StateSetup") = False
                    dr("IsLocalTax") = False
                    dr("Calculation") = DedCalculation.CourtOrder
                    dr("Rate0") = 0
                    dr("Rate1") = 0
                    dr("Rate2") = 0
                    dr("Rate3") = 0
                    dr("Basis") = 0
                    dr("WageBase") = -1
                    dr("Priority") = DedPriority.Normal
                    dr("W2Code") = ""
                    dr("TaxEntityCode") = ""
                    dr("TaxTypeCode") = " "
                    dr("ReportCode") = ReportCode.None
                    dr("ModCodeC") = cEnum.DedModCodeC.CALCCL
                    dr("ModCodeE") = cEnum.DedModCodeE.EE_CL
                    dr("DedGUID") = System.Guid.NewGuid.ToString
                ' Calculation names Rate2, but the row is created with Rate2 at 0.
                ' ReportCode.Advance and CALCLL set this row and AdvTips apart from the others.
                Case DedAnchor.AdvWages
                    ' define the new row
                    dr("Id") = nIdCoDed
                    dr("IdCoDpoLine") = nIdCoDpoLine
                    dr("Status") = Status.Active
                    dr("SId") = 0
                    dr("RecordType") = RecordType.UserDefined
                    dr("Title") = "Advanced Wages"
                    dr("Abbreviation") = "AdvWages"
                    dr("ListPosition") = 10924
                    dr("TaxDed") = TaxDed.Ded
                    dr("Payer") = cEnum.DedPayer.Emp
                    dr("Anchor") = DedAnchor.AdvWages
                    dr("SAnchor") = 0
                    dr("IdHook") = nIdCoDed
                    dr("IsPaired") = False
                    dr("Pattern") = nPattern
                    dr("PatternType") = DedPatternType.ByEePre
                    dr("Flags") = sFlags
                    dr("TaxState") = "**"
                    dr("StateSetup") = False
                    dr("IsLocalTax") = False
                    dr("Calculation") = DedCalculation.NumUnitsTimesRate2
                    dr("Rate0") = 0
                    dr("Rate1") = 0
                    dr("Rate2") = 0
                    dr("Rate3") = 0
                    dr("Basis") = 0
                    dr("WageBase") = -1
                    dr("Priority") = DedPriority.Normal
                    dr("W2Code") = ""
                    dr("TaxEntityCode") = ""
                    dr("TaxTypeCode") = " "
                    dr("ReportCode") = ReportCode.Advance
                    dr("ModCodeC") = cEnum.DedModCodeC.CALCLL
                    dr("ModCodeE") = cEnum.DedModCodeE.EE_CL
                    dr("DedGUID") = System.Guid.NewGuid.ToString
                ' Same as AdvWages except for title, abbreviation, ListPosition 10925, Anchor and
                ' the NumUnitsTimesRate3 calculation.
                Case DedAnchor.AdvTips
                    ' define the new row
                    dr("Id") = nIdCoDed
                    dr("IdCoDpoLine") = nIdCoDpoLine
                    dr("Status") = Status.Active
                    dr("SId") = 0
                    dr("RecordType") = RecordType.UserDefined
                    dr("Title") = "Advanced Tips"
                    dr("Abbreviation") = "Adv Tips"
                    dr("ListPosition") = 10925
                    dr("TaxDed") = TaxDed.Ded
                    dr("Payer") = cEnum.DedPayer.Emp
                    dr("Anchor") = DedAnchor.AdvTips
                    dr("SAnchor") = 0
                    dr("IdHook") = nIdCoDed
                    dr("IsPaired") = False
                    dr("Pattern") = nPattern
                    dr("PatternType") = DedPatternType.ByEePre
                    dr("Flags") = sFlags
                    dr("TaxState") = "**"
                    dr("StateSetup") = False
                    dr("IsLocalTax") = False
                    dr("Calculation") = DedCalculation.NumUnitsTimesRate3
                    dr("Rate0") = 0
                    dr("Rate1") = 0
                    dr("Rate2") = 0
                    dr("Rate3") = 0
                    dr("Basis") = 0
                    dr("WageBase") = -1
                    dr("Priority") = DedPriority.Normal
                    dr("W2Code") = ""
                    dr("TaxEntityCode") = ""
                    dr("TaxTypeCode") = " "
                    dr("ReportCode") = ReportCode.Advance
                    dr("ModCodeC") = cEnum.DedModCodeC.CALCLL
                    dr("ModCodeE") = cEnum.DedModCodeE.EE_CL
                    dr("DedGUID") = System.Guid.NewGuid.ToString
            End Select

            ' add the row to the data table, update the database
            dt.Rows.Add(dr)
            ' Update runs the builder's INSERT for the single Added row. Fill and Update each open
            ' sConn if it is closed and return it to its earlier state.
            da.Update(dt)

            ' Runs only after Update returns, so a failed insert never gets a job link. If this
            ' call fails, the inserted row stays in the table.
            Dbase_CreateJobLink(sConn, nIdCoDed, DedPatternType.ByEePre)
        Catch excp As Exception
            ' Shows the full exception text, including the stack trace. Nothing is rethrown and
            ' nothing is rolled back.
            MsgBox(excp.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Follows the same flow as CreateAnchorDed, but for the savings bond, union dues and charity
    ''' anchors. The pattern passed to SetFlags is fixed at 0. All three rows store
    ''' DedPatternType.None, FromW2, WageBase -1, the CALCCL/EE_CL codes and ListPosition 10940 to
    ''' 10942. Lookups before the Try reach the caller, and insert errors go to a message box.
    ''' </summary>
    Private Shared Sub CreateFutureDed(ByRef sConn As OleDbConnection, ByVal eAnchor As DedAnchor)
        Dim nIdCoDed As Integer
        Dim nIdCoDpoLine As Integer
        Dim sFlags As String = New String("0"c, 70)

        ' find the next id
        nIdCoDed = Find_NextIdCoDed(sConn)

        ' find the next id
        nIdCoDpoLine = Find_IdCoDpoLine(sConn, DpoLineAnchor.Fed, "**")
        ' A pattern of 0 is used for every anchor here, so all three rows get the same Flags
        ' string from one SetFlags call.
        sFlags = cGen.SetFlags(sConn, sFlags, 0)

        Try
            ' get the data table
            Dim da As New OleDbDataAdapter
            ' Same read for column layout only, as in CreateAnchorDed. The builder on the next
            ' line is what lets Update insert.
            da.SelectCommand = New OleDbCommand("SELECT TOP 1 * FROM aCoDed", sConn)
            Dim cb As New OleDbCommandBuilder(da)
            Dim dt As New DataTable
            da.Fill(dt)

            ' create a new row
            Dim dr As DataRow = dt.NewRow
            ' Only three anchors have a branch. Any other anchor leaves the row's columns unset,
            ' and whatever Update then does is caught below.
            Select Case eAnchor
                Case DedAnchor.SavingsBond
                    ' define the new row
                    dr("Id") = nIdCoDed
                    dr("IdCoDpoLine") = nIdCoDpoLine
                    dr("Status") = Status.Active
                    dr("SId") = 0
                    dr("RecordType") = RecordType.UserDefined
                    dr("Title") = "Savings Bond"
                    dr("Abbreviation") = "Bond"
                    dr("ListPosition") = 10940
                    dr("TaxDed") = TaxDed.Ded
                    dr("Payer") = cEnum.DedPayer.Emp
                    dr("Anchor") = DedAnchor.SavingsBond
                    dr("SAnchor") = 0
                    dr("IdHook") = nIdCoDed
                    dr("IsPaired") = False
                    dr("Pattern") = DedPatternType.None
                    dr("PatternType") = DedPatternType.ByEePre
                    dr("Flags") = sFlags
                    dr("TaxState") = "**"
                    dr("StateSetup") = False
                    dr("IsLocalTax") = False
                    dr("Calculation") = DedCalculation.FromW2
                    dr("Rate0") = 0
                    dr("Rate1") = 0
                    dr("Rate2") = 0
                    dr("Rate3") = 0
                    dr("Basis") = 0
                    dr("WageBase") = -1
                    dr("Priority") = DedPriority.Normal
                    dr("W2Code") = ""
                    dr("TaxEntityCode") = ""
                    dr("TaxTypeCode") = " "
                    dr("ReportCode") = ReportCode.None
                    dr("ModCodeC") = cEnum.DedModCodeC.CALCCL
                    dr("ModCodeE") = cEnum.DedModCodeE.EE_CL
                    dr("DedGUID") = System.Guid.NewGuid.ToString
                ' Union dues and charity differ from the savings bond row only in title,
                ' abbreviation, Anchor and ListPosition.
                Case DedAnchor.UnionDues
                    ' define the new row
                    dr("Id") = nIdCoDed
                    dr("IdCoDpoLine") = nIdCoDpoLine
                    dr("Status") = Status.Active
                    dr("SId") = 0
                    dr("RecordType") = RecordType.UserDefined
                    dr("Title") = "Union Dues"
                    dr("Abbreviation") = "Union"
                    dr("ListPosition") = 10941
                    dr("TaxDed") = TaxDed.Ded
                    dr("Payer") = cEnum.DedPayer.Emp
                    dr("Anchor") = DedAnchor.UnionDues
                    dr("SAnchor") = 0
                    dr("IdHook") = nIdCoDed
                    dr("IsPaired") = False
                    dr("Pattern") = DedPatternType.None
                    dr("PatternType") = DedPatternType.ByEePre
                    dr("Flags") = sFlags
                    dr("TaxState") = "**"
                    dr("StateSetup") = False
                    dr("IsLocalTax") = False
                    dr("Calculation") = DedCalculation.FromW2
                    dr("Rate0") = 0
                    dr("Rate1") = 0
                    dr("Rate2") = 0
                    dr("Rate3") = 0
                    dr("Basis") = 0
                    dr("WageBase") = -1
                    dr("Priority") = DedPriority.Normal
                    dr("W2Code") = ""
                    dr("TaxEntityCode") = ""
                    dr("TaxTypeCode") = " "
                    dr("ReportCode") = ReportCode.None
                    dr("ModCodeC") = cEnum.DedModCodeC.CALCCL
                    dr("ModCodeE") = cEnum.DedModCodeE.EE_CL
                    dr("DedGUID") = System.Guid.NewGuid.ToString
                Case DedAnchor.Charity
                    ' define the new row
                    dr("Id") = nIdCoDed
                    dr("IdCoDpoLine") = nIdCoDpoLine
                    dr("Status") = Status.Active
                    dr("SId") = 0
                    dr("RecordType") = RecordType.UserDefined
                    dr("Title") = "Charity"
                    dr("Abbreviation") = "Charity"
                    dr("ListPosition") = 10942
                    dr("TaxDed") = TaxDed.Ded
                    dr("Payer") = cEnum.DedPayer.Emp
                    dr("Anchor") = DedAnchor.Charity
                    dr("SAnchor") = 0
                    dr("IdHook") = nIdCoDed
                    dr("IsPaired") = False
                    dr("Pattern") = DedPatternType.None
                    dr("PatternType") = DedPatternType.ByEePre
                    dr("Flags") = sFlags
                    dr("TaxState") = "**"
                    dr("StateSetup") = False
                    dr("IsLocalTax") = False
                    dr("Calculation") = DedCalculation.FromW2
                    dr("Rate0") = 0
                    dr("Rate1") = 0
                    dr("Rate2") = 0
                    dr("Rate3") = 0
                    dr("Basis") = 0
                    dr("WageBase") = -1
                    dr("Priority") = DedPriority.Normal
                    dr("W2Code") = ""
                    dr("TaxEntityCode") = ""
                    dr("TaxTypeCode") = " "
                    dr("ReportCode") = ReportCode.None
                    dr("ModCodeC") = cEnum.DedModCodeC.CALCCL
                    dr("ModCodeE") = cEnum.DedModCodeE.EE_CL
                    dr("DedGUID") = System.Guid.NewGuid.ToString
            End Select

            ' add the row to the data table, update the database
            dt.Rows.Add(dr)
            ' Inserts only the new row. Any row read by Fill stays Unchanged and is not written
            ' back.
            da.Update(dt)

            ' Reached only if the insert succeeded. It always passes ByEePre, which matches the
            ' PatternType stored by all three branches.
            Dbase_CreateJobLink(sConn, nIdCoDed, DedPatternType.ByEePre)
        Catch excp As Exception
            ' As in CreateAnchorDed, the error is shown and swallowed, so a row may exist without
            ' its job link.
            MsgBox(excp.ToString)
        End Try
    End Sub

#End Region

End Class
