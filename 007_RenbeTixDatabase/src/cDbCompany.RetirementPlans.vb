' Inserts one default retirement-plan deduction row into the aCoDed table of a company database,
' chosen by a DedAnchor value that covers eleven plan kinds. aCoDed first picks the row's
' PatternType and Pattern from the anchor, gets a new Id and an IdCoDpoLine value, and builds the
' Flags text from a 70-character buffer of zeros. It then loads the table's columns through a
' one-row query, fills a new DataRow with that plan's defaults, and inserts it through an
' OleDbCommandBuilder. SetupCoDedLimits runs only after the insert succeeds, because it is handed
' the new row's Id. Exceptions raised inside the Try block are shown in a message box instead of
' reaching the caller.
Imports System.Data.OleDb

Imports RenbeTix.Support
Imports Db = RenbeTix.Database

Partial Public Class cDbCompany

    ''' <summary>
    ''' Shared, so it needs no cDbCompany instance. cn is passed ByRef but never reassigned here,
    ''' and the same connection serves the Id lookup, the dpo lookup, SetFlags, the insert and
    ''' SetupCoDedLimits. FileVersion drives two separate Select blocks: the first sets type and
    ''' pattern, the second sets the column values. Both must list the same anchors, or a row would
    ''' be built with settings from different plans.
    ''' </summary>
    Private Shared Sub aCoDed(ByRef cn As OleDbConnection, ByVal FileVersion As DedAnchor)

        ' 2004/12/09    added GUID generation

        ' FileVersion
        '   900     401a MONEY PURCHASE PLAN
        '   901     401k PLAN - EMPLOYEE
        '   902     401k PLAN - COMPANY MATCH
        '   903     403b PLAN
        '   904     457 PLAN - 457
        '   905     SIMPLE IRA - EMPLOYEE
        '   906     SIMPLE IRA - COMPANY MATCH
        '   907     SARSEP - EMPLOYEE
        '   908     SARSEP - COMPANY MATCH
        '   909     SIMPLE 401k - EMPLOYEE
        '   910     SIMPLE 401k - COMPANY MATCH

        Dim type As DedPatternType
        ' id is the Id of the new aCoDed row. It is also written to IdHook and passed to
        ' SetupCoDedLimits, so all three refer to the same record.
        Dim id As Integer
        ' dpo is looked up once before the Try and written unchanged into whichever case runs.
        Dim dpo As Integer
        ' Set only by the first Select. It feeds both SetFlags and the Pattern column. An anchor
        ' that matches none of those cases leaves pattern and type at their Integer default of 0.
        Dim pattern As Integer
        ' Seventy '0' characters, the same length as the nvarchar 70 Flags column. Employee-side
        ' cases store the SetFlags result built from this buffer, while the company-match cases
        ' store the buffer itself.
        Dim sBuff As String = New String("0"c, 70)

        ' Find the correct numbers.----------------------------------------------
        id = Find_NextIdCoDed(cn)
        ' Runs before any row is built, because strFlags below needs pattern. Employee-side
        ' anchors get Contributions, and the four company-match anchors get Match with pattern 0.
        ' Example: DED403b gives type Contributions and pattern 1561.
        Select Case FileVersion
            Case DedAnchor.DED401a
                type = DedPatternType.Contributions
                pattern = 1561
            ' DED401k_E is the only anchor given pattern 198169. Every other Contributions anchor
            ' uses 1561.
            Case DedAnchor.DED401k_E
                type = DedPatternType.Contributions
                pattern = 198169
            Case DedAnchor.DED401k_C
                ' Each Match anchor gets pattern 0, and its row later takes sBuff rather than
                ' strFlags for Flags.
                type = DedPatternType.Match
                pattern = 0
            Case DedAnchor.DED403b
                type = DedPatternType.Contributions
                pattern = 1561
            Case DedAnchor.DED457b
                type = DedPatternType.Contributions
                pattern = 1561
            Case DedAnchor.DEDSimple_E
                type = DedPatternType.Contributions
                pattern = 1561
            Case DedAnchor.DEDSimple_C
                type = DedPatternType.Match
                pattern = 0
            Case DedAnchor.DEDSarsep_E
                type = DedPatternType.Contributions
                pattern = 1561
            Case DedAnchor.DEDSarsep_C
                type = DedPatternType.Match
                pattern = 0
            Case DedAnchor.DEDSimple401k_E
                type = DedPatternType.Contributions
                pattern = 1561
            Case DedAnchor.DEDSimple401k_C
                type = DedPatternType.Match
                pattern = 0
        End Select
        ' -----------------------------------------------------------------------
        ' Create corresponding line in aCoDpoLine.
        dpo = Find_IdCoDpoLine(cn, _
                                         DpoLineAnchor.Deduction, _
                                         "**")

        ' Called outside the Try, so an exception from SetFlags, or from the two lookups above,
        ' reaches the caller instead of the message box. Example: for DED401k_E the zero buffer
        ' and pattern 198169 go in, and the result is what the Flags column receives.
        Dim strFlags As String = cGen.SetFlags(cn, sBuff, pattern)

        ' Everything from loading the columns through SetupCoDedLimits is inside this Try. A
        ' failure at any step skips all the steps after it.
        Try
            Dim daCoDed As OleDbDataAdapter
            Dim myRow As DataRow
            Dim dtCoDed As DataTable

            daCoDed = New OleDbDataAdapter
            ' TOP 1 reads at most one existing row. The query gives the DataTable every aCoDed
            ' column and gives the command builder a single-table SELECT to derive its INSERT
            ' from. An empty table still supplies the columns.
            daCoDed.SelectCommand = New OleDbCommand _
                    ("SELECT TOP 1 * FROM aCoDed", cn)
            Dim cbCoDed As OleDbCommandBuilder
            ' The builder attaches to daCoDed and generates the insert command when Update needs
            ' it. Without it, Update would have no command for the added row.
            cbCoDed = New OleDbCommandBuilder(daCoDed)

            dtCoDed = New DataTable
            ' Fill creates the table's columns, so the named assignments below resolve. An
            ' assignment to a column name not in aCoDed would throw and end in the Catch.
            daCoDed.Fill(dtCoDed)
            ' NewRow creates a detached row that has the table's columns. It does not become part
            ' of dtCoDed until Rows.Add below.
            myRow = dtCoDed.NewRow

            ' Compares FileVersion's underlying integer with each DedAnchor member, so the case
            ' taken is the one the first Select took. Each case assigns the same 35 columns. The
            ' values that differ between plans are Title, Abbreviation, ListPosition, Payer,
            ' Anchor, Pattern, Flags, WageBase, W2Code and ReportCode. An anchor matching no case
            ' leaves the row with no values set before it is added.
            Select Case CType(FileVersion, Int32)

                ' Employee-paid 401a row: Contributions type, pattern 1561, strFlags, WageBase
                ' 10500, blank W2Code and ReportCode E1.
                Case DedAnchor.DED401a
                    ' 900 401(a) - Money Purchase Plan *******************************
                    myRow("Id") = id                                    ' integer 4
                    ' dpo comes from Find_IdCoDpoLine with the Deduction anchor and "**".
                    ' Every case also writes "**" to TaxState.
                    myRow("IdCoDpoLine") = dpo                          ' integer 4
                    ' Status.Active, SId 0, RecordType.Standard and TaxDed.Deduction are written
                    ' the same way in all eleven cases.
                    myRow("Status") = Status.Active                     ' integer 4
                    myRow("SId") = 0                                    ' integer 4
                    myRow("RecordType") = RecordType.Standard           ' integer 4
                    myRow("Title") = "401a Plan"                        ' nvarchar 50
                    myRow("Abbreviation") = "401a"                      ' nvarchar 6
                    ' ListPosition runs from 10900 here up to 10910 in the last case, in the same
                    ' order as the header list.
                    myRow("ListPosition") = 10900                       ' integer 4
                    myRow("TaxDed") = TaxDed.Deduction                  ' integer 4
                    myRow("Payer") = DedPayer.Employee                  ' integer 4
                    ' Anchor stores the same DedAnchor member the case matched, so the saved row
                    ' records which plan it was built from.
                    myRow("Anchor") = DedAnchor.DED401a                 ' integer 4
                    myRow("SAnchor") = 0                                ' integer 4
                    ' IdHook is set to the row's own id, and IsPaired to False, in each of the
                    ' eleven cases.
                    myRow("IdHook") = id                                ' integer 4
                    myRow("IsPaired") = False                           ' bit 1
                    ' Pattern and PatternType come from the first Select, not from this case,
                    ' which is why the two Selects have to agree anchor by anchor.
                    myRow("Pattern") = pattern                          ' integer 4
                    myRow("PatternType") = type                         ' integer 4
                    ' Employee-paid cases store strFlags here. The four company-match cases store
                    ' sBuff instead.
                    myRow("Flags") = strFlags                           ' nvarchar 70
                    myRow("TaxState") = "**"                            ' nvarchar 2
                    myRow("StateSetup") = False                         ' bit 1
                    myRow("IsLocalTax") = False                         ' bit 1
                    ' Calculation.Both, Rate0 through Rate3 of 0, and Basis 0 are identical in
                    ' every case. WageBase is the only amount that changes with the plan.
                    myRow("Calculation") = DedCalculation.Both          ' integer 4
                    myRow("Rate0") = 0                                  ' integer 4
                    myRow("Rate1") = 0                                  ' integer 4
                    myRow("Rate2") = 0                                  ' integer 4
                    myRow("Rate3") = 0                                  ' integer 4
                    myRow("Basis") = 0                                  ' integer 4
                    ' The D suffix makes this a Decimal literal for the money column. 10500 is
                    ' used by this case only.
                    myRow("WageBase") = 10500D                          ' money 8
                    ' Priority Third, ModCodeC Amt_Default and ModCodeE Nbr_IN are also the same
                    ' in all eleven cases.
                    myRow("Priority") = DedPriority.Third               ' integer 4
                    ' W2Code varies by plan and is blank here. TaxEntityCode stays empty and
                    ' TaxTypeCode stays a single space in every case.
                    myRow("W2Code") = ""                                ' nvarchar 1
                    myRow("TaxEntityCode") = ""                         ' nvarchar 1
                    myRow("TaxTypeCode") = " "                          ' nvarchar 2
                    ' Across the eleven cases, ReportCode E1 goes with the Employee payer and E2
                    ' with the Employer payer.
                    myRow("ReportCode") = ReportCode.E1                 ' integer 4
                    myRow("ModCodeC") = DedModCodeC.Amt_Default         ' integer 4
                    myRow("ModCodeE") = DedModCodeE.Nbr_IN              ' integer 4
                    ' A new GUID string is made on each call, so two calls with the same
                    ' FileVersion still produce different DedGUID values even though every other
                    ' default matches.
                    myRow("DedGUID") = System.Guid.NewGuid.ToString()   ' nvarchar 36

                ' Employee 401k row. It differs from the 401a row in title, abbreviation, position
                ' and anchor, and it has pattern 198169, WageBase 16500 and W2Code D.
                Case DedAnchor.DED401k_E
                    '901 401(k) PLAN - EMPLOYEE
                    myRow("Id") = id                                    ' integer 4
                    myRow("IdCoDpoLine") = dpo                          ' integer 4
                    myRow("Status") = Status.Active                     ' integer 4
                    myRow("SId") = 0                                    ' integer 4
                    myRow("RecordType") = RecordType.Standard           ' integer 4
                    myRow("Title") = "401k Plan - Employee"             ' nvarchar 50
                    myRow("Abbreviation") = "401k-E"                    ' nvarchar 6
                    myRow("ListPosition") = 10901                       ' integer 4
                    myRow("TaxDed") = TaxDed.Deduction                  ' integer 4
                    myRow("Payer") = DedPayer.Employee                  ' integer 4
                    myRow("Anchor") = DedAnchor.DED401k_E               ' integer 4
                    myRow("SAnchor") = 0                                ' integer 4
                    myRow("IdHook") = id                                ' integer 4
                    myRow("IsPaired") = False                           ' bit 1
                    myRow("Pattern") = pattern                          ' integer 4
                    myRow("PatternType") = type                         ' integer 4
                    myRow("Flags") = strFlags                           ' nvarchar 70
                    myRow("TaxState") = "**"                            ' nvarchar 2
                    myRow("StateSetup") = False                         ' bit 1
                    myRow("IsLocalTax") = False                         ' bit 1
                    myRow("Calculation") = DedCalculation.Both          ' integer 4
                    myRow("Rate0") = 0                                  ' integer 4
                    myRow("Rate1") = 0                                  ' integer 4
                    myRow("Rate2") = 0                                  ' integer 4
                    myRow("Rate3") = 0                                  ' integer 4
                    myRow("Basis") = 0                                  ' integer 4
                    ' 16500 is shared with the 403b, 457b and SARSEP employee rows.
                    myRow("WageBase") = 16500D                          ' money 8
                    myRow("Priority") = DedPriority.Third               ' integer 4
                    myRow("W2Code") = "D"                               ' nvarchar 1
                    myRow("TaxEntityCode") = ""                         ' nvarchar 1
                    myRow("TaxTypeCode") = " "                          ' nvarchar 2
                    myRow("ReportCode") = ReportCode.E1                 ' integer 4
                    myRow("ModCodeC") = DedModCodeC.Amt_Default         ' integer 4
                    myRow("ModCodeE") = DedModCodeE.Nbr_IN              ' integer 4
                    myRow("DedGUID") = System.Guid.NewGuid.ToString()   ' nvarchar 36

                ' Employer side of the 401k plan: Payer becomes Employer, Flags takes sBuff,
                ' WageBase is 49000 and ReportCode is E2.
                Case DedAnchor.DED401k_C
                    ' def 902 401(k) PLAN - MATCHING CONTRIBUTION *******************************
                    myRow("Id") = id                                    ' integer 4
                    myRow("IdCoDpoLine") = dpo                          ' integer 4
                    myRow("Status") = Status.Active                     ' integer 4
                    myRow("SId") = 0                                    ' integer 4
                    myRow("RecordType") = RecordType.Standard           ' integer 4
                    myRow("Title") = "401k Plan - Company Match"       ' nvarchar 50
                    myRow("Abbreviation") = "401k-C"                    ' nvarchar 6
                    myRow("ListPosition") = 10902                       ' integer 4
                    myRow("TaxDed") = TaxDed.Deduction                  ' integer 4
                    ' Payer is Employer only in the four company-match cases. These are exactly
                    ' the anchors given DedPatternType.Match in the first Select.
                    myRow("Payer") = DedPayer.Employer                  ' integer 4
                    myRow("Anchor") = DedAnchor.DED401k_C               ' integer 4
                    myRow("SAnchor") = 0                                ' integer 4
                    myRow("IdHook") = id                                ' integer 4
                    myRow("IsPaired") = False                           ' bit 1
                    myRow("Pattern") = pattern                          ' integer 4
                    myRow("PatternType") = type                         ' integer 4
                    ' Company-match cases write the unchanged 70-zero sBuff, not strFlags, so
                    ' their Flags do not depend on what SetFlags returned for pattern 0.
                    myRow("Flags") = sBuff                              ' nvarchar 70
                    myRow("TaxState") = "**"                            ' nvarchar 2
                    myRow("StateSetup") = False                         ' bit 1
                    myRow("IsLocalTax") = False                         ' bit 1
                    myRow("Calculation") = DedCalculation.Both          ' integer 4
                    myRow("Rate0") = 0                                  ' integer 4
                    myRow("Rate1") = 0                                  ' integer 4
                    myRow("Rate2") = 0                                  ' integer 4
                    myRow("Rate3") = 0                                  ' integer 4
                    myRow("Basis") = 0                                  ' integer 4
                    ' 49000 is used by this case and by the SARSEP company-match case only.
                    myRow("WageBase") = 49000D                          ' money 8
                    myRow("Priority") = DedPriority.Third               ' integer 4
                    myRow("W2Code") = ""                                ' nvarchar 1
                    myRow("TaxEntityCode") = ""                         ' nvarchar 1
                    myRow("TaxTypeCode") = " "                          ' nvarchar 2
                    ' E2 rather than E1, in line with the Employer payer above.
                    myRow("ReportCode") = ReportCode.E2                 ' integer 4
                    myRow("ModCodeC") = DedModCodeC.Amt_Default         ' integer 4
                    myRow("ModCodeE") = DedModCodeE.Nbr_IN              ' integer 4
                    myRow("DedGUID") = System.Guid.NewGuid.ToString()   ' nvarchar 36

                ' 403b row: the same shape as the 401k employee row, but with pattern 1561, W2Code
                ' E, and its own title, position and anchor.
                Case DedAnchor.DED403b
                    ' def 903 403(b) PLAN *******************************
                    myRow("Id") = id                                    ' integer 4
                    myRow("IdCoDpoLine") = dpo                          ' integer 4
                    myRow("Status") = Status.Active                     ' integer 4
                    myRow("SId") = 0                                    ' integer 4
                    myRow("RecordType") = RecordType.Standard           ' integer 4
                    myRow("Title") = "403b Plan"                        ' nvarchar 50
                    myRow("Abbreviation") = "403b"                      ' nvarchar 6
                    myRow("ListPosition") = 10903                       ' integer 4
                    myRow("TaxDed") = TaxDed.Deduction                  ' integer 4
                    myRow("Payer") = DedPayer.Employee                  ' integer 4
                    myRow("Anchor") = DedAnchor.DED403b                 ' integer 4
                    myRow("SAnchor") = 0                                ' integer 4
                    myRow("IdHook") = id                                ' integer 4
                    myRow("IsPaired") = False                           ' bit 1
                    myRow("Pattern") = pattern                          ' integer 4
                    myRow("PatternType") = type                         ' integer 4
                    myRow("Flags") = strFlags                           ' nvarchar 70
                    myRow("TaxState") = "**"                            ' nvarchar 2
                    myRow("StateSetup") = False                         ' bit 1
                    myRow("IsLocalTax") = False                         ' bit 1
                    myRow("Calculation") = DedCalculation.Both          ' integer 4
                    myRow("Rate0") = 0                                  ' integer 4
                    myRow("Rate1") = 0                                  ' integer 4
                    myRow("Rate2") = 0                                  ' integer 4
                    myRow("Rate3") = 0                                  ' integer 4
                    myRow("Basis") = 0                                  ' integer 4
                    myRow("WageBase") = 16500D                          ' money 8
                    myRow("Priority") = DedPriority.Third               ' integer 4
                    myRow("W2Code") = "E"                               ' nvarchar 1
                    myRow("TaxEntityCode") = ""                         ' nvarchar 1
                    myRow("TaxTypeCode") = " "                          ' nvarchar 2
                    myRow("ReportCode") = ReportCode.E1                 ' integer 4
                    myRow("ModCodeC") = DedModCodeC.Amt_Default         ' integer 4
                    myRow("ModCodeE") = DedModCodeE.Nbr_IN              ' integer 4
                    myRow("DedGUID") = System.Guid.NewGuid.ToString()   ' nvarchar 36

                ' 457b row: employee paid, pattern 1561, WageBase 16500 and W2Code G.
                Case DedAnchor.DED457b
                    ' def 904 457(b) PLAN (Non ER) *******************************
                    myRow("Id") = id                                    ' integer 4
                    myRow("IdCoDpoLine") = dpo                          ' integer 4
                    myRow("Status") = Status.Active                     ' integer 4
                    myRow("SId") = 0                                    ' integer 4
                    myRow("RecordType") = RecordType.Standard           ' integer 4
                    myRow("Title") = "457b Plan "                       ' nvarchar 50
                    myRow("Abbreviation") = "457b"                      ' nvarchar 6
                    myRow("ListPosition") = 10904                       ' integer 4
                    myRow("TaxDed") = TaxDed.Deduction                  ' integer 4
                    myRow("Payer") = DedPayer.Employee                  ' integer 4
                    myRow("Anchor") = DedAnchor.DED457b                 ' integer 4
                    myRow("SAnchor") = 0                                ' integer 4
                    myRow("IdHook") = id                                ' integer 4
                    myRow("IsPaired") = False                           ' bit 1
                    myRow("Pattern") = pattern                          ' integer 4
                    myRow("PatternType") = type                         ' integer 4
                    myRow("Flags") = strFlags                           ' nvarchar 70
                    myRow("TaxState") = "**"                            ' nvarchar 2
                    myRow("StateSetup") = False                         ' bit 1
                    myRow("IsLocalTax") = False                         ' bit 1
                    myRow("Calculation") = DedCalculation.Both          ' integer 4
                    myRow("Rate0") = 0                                  ' integer 4
                    myRow("Rate1") = 0                                  ' integer 4
                    myRow("Rate2") = 0                                  ' integer 4
                    myRow("Rate3") = 0                                  ' integer 4
                    myRow("Basis") = 0                                  ' integer 4
                    myRow("WageBase") = 16500D                          ' money 8
                    myRow("Priority") = DedPriority.Third               ' integer 4
                    myRow("W2Code") = "G"                               ' nvarchar 1
                    myRow("TaxEntityCode") = ""                         ' nvarchar 1
                    myRow("TaxTypeCode") = " "                          ' nvarchar 2
                    myRow("ReportCode") = ReportCode.E1                 ' integer 4
                    myRow("ModCodeC") = DedModCodeC.Amt_Default         ' integer 4
                    myRow("ModCodeE") = DedModCodeE.Nbr_IN              ' integer 4
                    myRow("DedGUID") = System.Guid.NewGuid.ToString()   ' nvarchar 36

                ' SIMPLE IRA employee row: WageBase drops to 11500 and W2Code is S.
                Case DedAnchor.DEDSimple_E
                    ' def 905 SIMPLE IRA - EMPLOYEE *******************************
                    myRow("Id") = id                                    ' integer 4
                    myRow("IdCoDpoLine") = dpo                          ' integer 4
                    myRow("Status") = Status.Active                     ' integer 4
                    myRow("SId") = 0                                    ' integer 4
                    myRow("RecordType") = RecordType.Standard           ' integer 4
                    myRow("Title") = "SIMPLE IRA - Employee"            ' nvarchar 50
                    myRow("Abbreviation") = "SIMPLE-E"                  ' nvarchar 6
                    myRow("ListPosition") = 10905                       ' integer 4
                    myRow("TaxDed") = TaxDed.Deduction                  ' integer 4
                    myRow("Payer") = DedPayer.Employee                  ' integer 4
                    myRow("Anchor") = DedAnchor.DEDSimple_E             ' integer 4
                    myRow("SAnchor") = 0                                ' integer 4
                    myRow("IdHook") = id                                ' integer 4
                    myRow("IsPaired") = False                           ' bit 1
                    myRow("Pattern") = pattern                          ' integer 4
                    myRow("PatternType") = type                         ' integer 4
                    myRow("Flags") = strFlags                           ' nvarchar 70
                    myRow("TaxState") = "**"                            ' nvarchar 2
                    myRow("StateSetup") = False                         ' bit 1
                    myRow("IsLocalTax") = False                         ' bit 1
                    myRow("Calculation") = DedCalculation.Both          ' integer 4
                    myRow("Rate0") = 0                                  ' integer 4
                    myRow("Rate1") = 0                                  ' integer 4
                    myRow("Rate2") = 0                                  ' integer 4
                    myRow("Rate3") = 0                                  ' integer 4
                    myRow("Basis") = 0                                  ' integer 4
                    ' 11500 is shared by all four SIMPLE rows, both employee and company match.
                    myRow("WageBase") = 11500D                          ' money 8
                    myRow("Priority") = DedPriority.Third               ' integer 4
                    myRow("W2Code") = "S"                               ' nvarchar 1
                    myRow("TaxEntityCode") = ""                         ' nvarchar 1
                    myRow("TaxTypeCode") = " "                          ' nvarchar 2
                    myRow("ReportCode") = ReportCode.E1                 ' integer 4
                    myRow("ModCodeC") = DedModCodeC.Amt_Default         ' integer 4
                    myRow("ModCodeE") = DedModCodeE.Nbr_IN              ' integer 4
                    myRow("DedGUID") = System.Guid.NewGuid.ToString()   ' nvarchar 36

                ' SIMPLE IRA company-match row. It keeps the employee row's WageBase of 11500 but
                ' takes the Employer payer, sBuff flags and ReportCode E2.
                Case DedAnchor.DEDSimple_C
                    ' def 906 SIMPLE IRA - COMPANY MATCH *******************************
                    myRow("Id") = id                                    ' integer 4
                    myRow("IdCoDpoLine") = dpo                          ' integer 4
                    myRow("Status") = Status.Active                     ' integer 4
                    myRow("SId") = 0                                    ' integer 4
                    myRow("RecordType") = RecordType.Standard           ' integer 4
                    myRow("Title") = "SIMPLE IRA - Company Match"       ' nvarchar 50
                    myRow("Abbreviation") = "SIMPLE-C"                  ' nvarchar 6
                    myRow("ListPosition") = 10906                       ' integer 4
                    myRow("TaxDed") = TaxDed.Deduction                  ' integer 4
                    myRow("Payer") = DedPayer.Employer                  ' integer 4
                    myRow("Anchor") = DedAnchor.DEDSimple_C             ' integer 4
                    myRow("SAnchor") = 0                                ' integer 4
                    myRow("IdHook") = id                                ' integer 4
                    myRow("IsPaired") = False                           ' bit 1
                    myRow("Pattern") = pattern                          ' integer 4
                    myRow("PatternType") = type                         ' integer 4
                    ' The raw sBuff again, as in each company-match case.
                    myRow("Flags") = sBuff                              ' nvarchar 70
                    myRow("TaxState") = "**"                            ' nvarchar 2
                    myRow("StateSetup") = False                         ' bit 1
                    myRow("IsLocalTax") = False                         ' bit 1
                    myRow("Calculation") = DedCalculation.Both          ' integer 4
                    myRow("Rate0") = 0                                  ' integer 4
                    myRow("Rate1") = 0                                  ' integer 4
                    myRow("Rate2") = 0                                  ' integer 4
                    myRow("Rate3") = 0                                  ' integer 4
                    myRow("Basis") = 0                                  ' integer 4
                    myRow("WageBase") = 11500D                          ' money 8
                    myRow("Priority") = DedPriority.Third               ' integer 4
                    myRow("W2Code") = ""                                ' nvarchar 1
                    myRow("TaxEntityCode") = ""                         ' nvarchar 1
                    myRow("TaxTypeCode") = " "                          ' nvarchar 2
                    myRow("ReportCode") = ReportCode.E2                 ' integer 4
                    myRow("ModCodeC") = DedModCodeC.Amt_Default         ' integer 4
                    myRow("ModCodeE") = DedModCodeE.Nbr_IN              ' integer 4
                    myRow("DedGUID") = System.Guid.NewGuid.ToString()   ' nvarchar 36

                ' SARSEP employee row: pattern 1561, WageBase 16500, W2Code F and ReportCode E1.
                Case DedAnchor.DEDSarsep_E
                    '  def 907 SARSEP - EMPLOYEE *******************************
                    myRow("Id") = id                                    ' integer 4
                    myRow("IdCoDpoLine") = dpo                          ' integer 4
                    myRow("Status") = Status.Active                     ' integer 4
                    myRow("SId") = 0                                    ' integer 4
                    myRow("RecordType") = RecordType.Standard           ' integer 4
                    myRow("Title") = "SARSEP - Employee"               ' nvarchar 50
                    myRow("Abbreviation") = "SARSEP-E"                  ' nvarchar 6
                    myRow("ListPosition") = 10907                       ' integer 4
                    myRow("TaxDed") = TaxDed.Deduction                  ' integer 4
                    myRow("Payer") = DedPayer.Employee                  ' integer 4
                    myRow("Anchor") = DedAnchor.DEDSarsep_E             ' integer 4
                    myRow("SAnchor") = 0                                ' integer 4
                    myRow("IdHook") = id                                ' integer 4
                    myRow("IsPaired") = False                           ' bit 1
                    myRow("Pattern") = pattern                          ' integer 4
                    myRow("PatternType") = type                         ' integer 4
                    myRow("Flags") = strFlags                           ' nvarchar 70
                    myRow("TaxState") = "**"                            ' nvarchar 2
                    myRow("StateSetup") = False                         ' bit 1
                    myRow("IsLocalTax") = False                         ' bit 1
                    myRow("Calculation") = DedCalculation.Both          ' integer 4
                    myRow("Rate0") = 0                                  ' integer 4
                    myRow("Rate1") = 0                                  ' integer 4
                    myRow("Rate2") = 0                                  ' integer 4
                    myRow("Rate3") = 0                                  ' integer 4
                    myRow("Basis") = 0                                  ' integer 4
                    myRow("WageBase") = 16500D                          ' money 8
                    myRow("Priority") = DedPriority.Third               ' integer 4
                    myRow("W2Code") = "F"                               ' nvarchar 1
                    myRow("TaxEntityCode") = ""                         ' nvarchar 1
                    myRow("TaxTypeCode") = " "                          ' nvarchar 2
                    myRow("ReportCode") = ReportCode.E1                 ' integer 4
                    myRow("ModCodeC") = DedModCodeC.Amt_Default         ' integer 4
                    myRow("ModCodeE") = DedModCodeE.Nbr_IN              ' integer 4
                    myRow("DedGUID") = System.Guid.NewGuid.ToString()   ' nvarchar 36


                ' SARSEP company-match row. Its WageBase is 49000, like the 401k match, rather
                ' than 11500 like the SIMPLE matches.
                Case DedAnchor.DEDSarsep_C
                    ' def 908 SARSEP - COMPANY MATCH *******************************
                    myRow("Id") = id                                    ' integer 4
                    myRow("IdCoDpoLine") = dpo                          ' integer 4
                    myRow("Status") = Status.Active                     ' integer 4
                    myRow("SId") = 0                                    ' integer 4
                    myRow("RecordType") = RecordType.Standard           ' integer 4
                    myRow("Title") = "SARSEP - Company Match"          ' nvarchar 50
                    myRow("Abbreviation") = "SARSEP-C"                  ' nvarchar 6
                    myRow("ListPosition") = 10908                       ' integer 4
                    myRow("TaxDed") = TaxDed.Deduction                  ' integer 4
                    myRow("Payer") = DedPayer.Employer                  ' integer 4
                    myRow("Anchor") = DedAnchor.DEDSarsep_C             ' integer 4
                    myRow("SAnchor") = 0                                ' integer 4
                    myRow("IdHook") = id                                ' integer 4
                    myRow("IsPaired") = False                           ' bit 1
                    myRow("Pattern") = pattern                          ' integer 4
                    myRow("PatternType") = type                         ' integer 4
                    myRow("Flags") = sBuff                              ' nvarchar 70
                    myRow("TaxState") = "**"                            ' nvarchar 2
                    myRow("StateSetup") = False                         ' bit 1
                    myRow("IsLocalTax") = False                         ' bit 1
                    myRow("Calculation") = DedCalculation.Both          ' integer 4
                    myRow("Rate0") = 0                                  ' integer 4
                    myRow("Rate1") = 0                                  ' integer 4
                    myRow("Rate2") = 0                                  ' integer 4
                    myRow("Rate3") = 0                                  ' integer 4
                    myRow("Basis") = 0                                  ' integer 4
                    myRow("WageBase") = 49000D                          ' money 8
                    myRow("Priority") = DedPriority.Third               ' integer 4
                    myRow("W2Code") = ""                                ' nvarchar 1
                    myRow("TaxEntityCode") = ""                         ' nvarchar 1
                    myRow("TaxTypeCode") = " "                          ' nvarchar 2
                    myRow("ReportCode") = ReportCode.E2                 ' integer 4
                    myRow("ModCodeC") = DedModCodeC.Amt_Default         ' integer 4
                    myRow("ModCodeE") = DedModCodeE.Nbr_IN              ' integer 4
                    myRow("DedGUID") = System.Guid.NewGuid.ToString()   ' nvarchar 36

                ' SIMPLE 401k employee row: W2Code D as in the 401k employee row, but WageBase
                ' 11500 as in the SIMPLE IRA rows.
                Case DedAnchor.DEDSimple401k_E
                    '  def 909 SIMPLE 401k - EMPLOYEE *****************************
                    myRow("Id") = id                                    ' integer 4
                    myRow("IdCoDpoLine") = dpo                          ' integer 4
                    myRow("Status") = Status.Active                     ' integer 4
                    myRow("SId") = 0                                    ' integer 4
                    myRow("RecordType") = RecordType.Standard           ' integer 4
                    myRow("Title") = "SIMPLE 401k - Employee"           ' nvarchar 50
                    myRow("Abbreviation") = "SIMPLE-E"                  ' nvarchar 6
                    myRow("ListPosition") = 10909                       ' integer 4
                    myRow("TaxDed") = TaxDed.Deduction                  ' integer 4
                    myRow("Payer") = DedPayer.Employee                  ' integer 4
                    myRow("Anchor") = DedAnchor.DEDSimple401k_E         ' integer 4
                    myRow("SAnchor") = 0                                ' integer 4
                    myRow("IdHook") = id                                ' integer 4
                    myRow("IsPaired") = False                           ' bit 1
                    myRow("Pattern") = pattern                          ' integer 4
                    myRow("PatternType") = type                         ' integer 4
                    myRow("Flags") = strFlags                           ' nvarchar 70
                    myRow("TaxState") = "**"                            ' nvarchar 2
                    myRow("StateSetup") = False                         ' bit 1
                    myRow("IsLocalTax") = False                         ' bit 1
                    myRow("Calculation") = DedCalculation.Both          ' integer 4
                    myRow("Rate0") = 0                                  ' integer 4
                    myRow("Rate1") = 0                                  ' integer 4
                    myRow("Rate2") = 0                                  ' integer 4
                    myRow("Rate3") = 0                                  ' integer 4
                    myRow("Basis") = 0                                  ' integer 4
                    myRow("WageBase") = 11500D                          ' money 8
                    myRow("Priority") = DedPriority.Third               ' integer 4
                    myRow("W2Code") = "D"                               ' nvarchar 1
                    myRow("TaxEntityCode") = ""                         ' nvarchar 1
                    myRow("TaxTypeCode") = " "                          ' nvarchar 2
                    myRow("ReportCode") = ReportCode.E1                 ' integer 4
                    myRow("ModCodeC") = DedModCodeC.Amt_Default         ' integer 4
                    myRow("ModCodeE") = DedModCodeE.Nbr_IN              ' integer 4
                    myRow("DedGUID") = System.Guid.NewGuid.ToString()   ' nvarchar 36

                ' SIMPLE 401k company-match row, the last case. ListPosition 10910 ends the run
                ' that began at 10900.
                Case DedAnchor.DEDSimple401k_C
                    'def 910 SIMPLE 401k PLAN - MATCHING CONTRIBUTION *******************************
                    myRow("Id") = id                                    ' integer 4
                    myRow("IdCoDpoLine") = dpo                          ' integer 4
                    myRow("Status") = Status.Active                     ' integer 4
                    myRow("SId") = 0                                    ' integer 4
                    myRow("RecordType") = RecordType.Standard           ' integer 4
                    myRow("Title") = "SIMPLE 401k - Company Match"      ' nvarchar 50
                    myRow("Abbreviation") = "SIMPLE-C"                  ' nvarchar 6
                    myRow("ListPosition") = 10910                       ' integer 4
                    myRow("TaxDed") = TaxDed.Deduction                  ' integer 4
                    myRow("Payer") = DedPayer.Employer                  ' integer 4
                    myRow("Anchor") = DedAnchor.DEDSimple401k_C         ' integer 4
                    myRow("SAnchor") = 0                                ' integer 4
                    myRow("IdHook") = id                                ' integer 4
                    myRow("IsPaired") = False                           ' bit 1
                    myRow("Pattern") = pattern                          ' integer 4
                    myRow("PatternType") = type                         ' integer 4
                    myRow("Flags") = sBuff                              ' nvarchar 70
                    myRow("TaxState") = "**"                            ' nvarchar 2
                    myRow("StateSetup") = False                         ' bit 1
                    myRow("IsLocalTax") = False                         ' bit 1
                    myRow("Calculation") = DedCalculation.Both          ' integer 4
                    myRow("Rate0") = 0                                  ' integer 4
                    myRow("Rate1") = 0                                  ' integer 4
                    myRow("Rate2") = 0                                  ' integer 4
                    myRow("Rate3") = 0                                  ' integer 4
                    myRow("Basis") = 0                                  ' integer 4
                    myRow("WageBase") = 11500D                          ' money 8
                    myRow("Priority") = DedPriority.Third               ' integer 4
                    myRow("W2Code") = ""                                ' nvarchar 1
                    myRow("TaxEntityCode") = ""                         ' nvarchar 1
                    myRow("TaxTypeCode") = " "                          ' nvarchar 2
                    ' Example trace for DEDSimple401k_C: the first Select gives type Match and
                    ' pattern 0. This row therefore gets Payer Employer, Pattern 0, PatternType
                    ' Match, Flags sBuff, WageBase 11500 and ReportCode E2.
                    myRow("ReportCode") = ReportCode.E2                 ' integer 4
                    myRow("ModCodeC") = DedModCodeC.Amt_Default         ' integer 4
                    myRow("ModCodeE") = DedModCodeE.Nbr_IN              ' integer 4
                    myRow("DedGUID") = System.Guid.NewGuid.ToString()   ' nvarchar 36

            End Select

            ' Adding the row marks it Added, while the row read by TOP 1 stays Unchanged. As a
            ' result, the Update below sends a single INSERT.
            dtCoDed.Rows.Add(myRow)
            ' Update runs the builder's INSERT for the added row. A database error raised here
            ' skips SetupCoDedLimits and goes straight to the Catch.
            daCoDed.Update(dtCoDed)

            ' Comes after Update so the aCoDed row with this id already exists in the database
            ' before its limits are set up. type tells the call whether the row is a Contributions
            ' or a Match deduction.
            SetupCoDedLimits(cn, id, type)

        Catch ex As Exception
            ' The exception text is shown to the user and then swallowed, so the caller gets no
            ' exception or result. If the failure came from SetupCoDedLimits, the aCoDed row has
            ' already been inserted.
            MsgBox(ex.ToString)
        End Try

    End Sub

End Class
