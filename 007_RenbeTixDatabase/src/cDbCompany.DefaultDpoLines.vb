' Adds one default deposit line for a company in two steps, driven by a line anchor and a state
' code. First it obtains the id of the parent deposit record from AddDefaultDpo, choosing a
' deposit anchor and passing either the state code or the literal "**" according to the line
' anchor and, for two groups, the state. Then it loads the aCoDpoLine table through an OleDb
' adapter, fills one new row with the title, flags, list position and anchor for that line anchor,
' and writes it back. The same connection serves AddDefaultDpo and the adapter. Every anchor
' handled in the first Select also has a case in the second, so a new anchor needs a case in both.
Imports System.Data.OleDb

Partial Public Class cDbCompany

#Region "Default DPO Lines"
    ''' <summary>
    ''' Each call inserts exactly one new line row; nothing here looks for an existing line with the
    ''' same anchor, so calling twice with the same arguments writes two rows. p_sState is compared
    ''' against two-letter codes such as "CA" or "MT" and is also pasted into several titles. The
    ''' connection is only handed on, to AddDefaultDpo and to the adapter's select command, and is
    ''' never reassigned here.
    ''' </summary>
    Private Shared Sub AddDefaultDpoLine(ByRef p_cnData As OleDbConnection, ByVal p_ecAnchor As Support.cEnum.DpoLineAnchor, ByVal p_sState As String)
        ' The parent deposit id for the new row. It is set only inside the first Select and is
        ' written to the IdCoDpo column by every case of the second Select, so both Selects must
        ' list the same anchors for a line to get a parent id.
        Dim l_lIdCoDpo As System.Int32
        ' Chooses which parent deposit the line belongs to. The choice depends on the line anchor
        ' and, for the state withholding and unemployment groups, on p_sState as well. For
        ' example, Frm941sifed with "WA" asks for DpoAnchor.State103 with "WA", while FrmUCui with
        ' "WA" asks for DpoAnchor.State with "WA".
        Select Case p_ecAnchor
            ' The title record is attached to the frm941 parent and passes "**" instead of a
            ' state, so the state argument has no effect on which parent this anchor uses.
            Case Support.cEnum.DpoLineAnchor.FrmHd
                l_lIdCoDpo = AddDefaultDpo(p_cnData, Support.cEnum.DpoAnchor.frm941, "**")
            ' These five federal lines share one parent, frm941fed with "**". Their titles in the
            ' second Select are fixed text, so p_sState has no effect on anything written for
            ' them.
            Case Support.cEnum.DpoLineAnchor.Frm941fed, Support.cEnum.DpoLineAnchor.Frm941f17ret, Support.cEnum.DpoLineAnchor.Frm941fmed, Support.cEnum.DpoLineAnchor.Frm941credot, Support.cEnum.DpoLineAnchor.Frm941ccobra
                l_lIdCoDpo = AddDefaultDpo(p_cnData, Support.cEnum.DpoAnchor.frm941fed, "**")
            ' The two federal unemployment lines share the frmUc parent with "**"; their titles
            ' are also fixed, so the state argument is ignored here as well.
            Case Support.cEnum.DpoLineAnchor.FrmUCes, Support.cEnum.DpoLineAnchor.FrmUCei
                l_lIdCoDpo = AddDefaultDpo(p_cnData, Support.cEnum.DpoAnchor.frmUc, "**")
            ' The five state withholding lines choose their parent by state code. Worked through:
            ' "CA" gives frm941si with "CA", "WA" gives State103 with "WA", and "TX", or any code
            ' not listed, gives frm941s with "TX".
            Case Support.cEnum.DpoLineAnchor.Frm941sifed, Support.cEnum.DpoLineAnchor.Frm941scredot, Support.cEnum.DpoLineAnchor.Frm941scbra, Support.cEnum.DpoLineAnchor.Frm941slctfed, Support.cEnum.DpoLineAnchor.Frm941sres
                ' Only an exact match on one of the listed codes selects a special parent. Any
                ' other value, including codes for states that have their own state-specific
                ' anchors further down, falls to Case Else.
                Select Case p_sState
                    Case "CA", "MT", "NJ", "OR"
                        l_lIdCoDpo = AddDefaultDpo(p_cnData, Support.cEnum.DpoAnchor.frm941si, p_sState)
                    ' WA withholding lines use State103, the same deposit anchor that Frm941wa1
                    ' uses further down, so both pass State103 with the caller's state code.
                    Case "WA"
                        l_lIdCoDpo = AddDefaultDpo(p_cnData, Support.cEnum.DpoAnchor.State103, p_sState)
                    Case Else
                        l_lIdCoDpo = AddDefaultDpo(p_cnData, Support.cEnum.DpoAnchor.frm941s, p_sState)
                End Select

            ' The five state unemployment lines follow the same four-state rule as withholding,
            ' but WA has no special case here. So "WA" goes to DpoAnchor.State, while "CA", "MT",
            ' "NJ" and "OR" go to frm941si, the parent their withholding lines use.
            Case Support.cEnum.DpoLineAnchor.FrmUCui, Support.cEnum.DpoLineAnchor.FrmUCcredot, Support.cEnum.DpoLineAnchor.FrmUCudol, Support.cEnum.DpoLineAnchor.FrmUCdhr, Support.cEnum.DpoLineAnchor.FrmUCccr
                ' For "MT" this branch and the withholding branch above both ask for frm941si with
                ' "MT". The "WH" and "UI" infixes added to MT titles in the second Select keep
                ' lines from the two groups apart in name.
                Select Case p_sState
                    Case "CA", "MT", "NJ", "OR"
                        l_lIdCoDpo = AddDefaultDpo(p_cnData, Support.cEnum.DpoAnchor.frm941si, p_sState)
                    Case Else
                        l_lIdCoDpo = AddDefaultDpo(p_cnData, Support.cEnum.DpoAnchor.State, p_sState)
                End Select

            ' Flfed and Flstatep pass "**", so their parents do not vary with the state. Flstatei
            ' passes p_sState and so gets a parent for that state.
            Case Support.cEnum.DpoLineAnchor.Flfed
                l_lIdCoDpo = AddDefaultDpo(p_cnData, Support.cEnum.DpoAnchor.Flfed, "**")
            Case Support.cEnum.DpoLineAnchor.Flstatei
                l_lIdCoDpo = AddDefaultDpo(p_cnData, Support.cEnum.DpoAnchor.Flstatei, p_sState)
            Case Support.cEnum.DpoLineAnchor.Flstatep
                l_lIdCoDpo = AddDefaultDpo(p_cnData, Support.cEnum.DpoAnchor.Flstatep, "**")

            ' From here on there is one case per state-specific anchor. The parent is keyed by
            ' p_sState, not by the state written in the anchor's name, so Frm941al called with
            ' "TX" asks for DpoAnchor.State with "TX". Most cases use DpoAnchor.State.
            Case Support.cEnum.DpoLineAnchor.Frm941al
                l_lIdCoDpo = AddDefaultDpo(p_cnData, Support.cEnum.DpoAnchor.State, p_sState)
            Case Support.cEnum.DpoLineAnchor.Frm941az
                l_lIdCoDpo = AddDefaultDpo(p_cnData, Support.cEnum.DpoAnchor.State, p_sState)
            ' Both CA lines use frm941si with the state code, the same deposit anchor and state
            ' pair that CA withholding and unemployment lines ask for above.
            Case Support.cEnum.DpoLineAnchor.Frm941ca, Support.cEnum.DpoLineAnchor.Frm941ca1
                l_lIdCoDpo = AddDefaultDpo(p_cnData, Support.cEnum.DpoAnchor.frm941si, p_sState)
            Case Support.cEnum.DpoLineAnchor.Frm941dc
                l_lIdCoDpo = AddDefaultDpo(p_cnData, Support.cEnum.DpoAnchor.State, p_sState)
            Case Support.cEnum.DpoLineAnchor.Frm941ga
                l_lIdCoDpo = AddDefaultDpo(p_cnData, Support.cEnum.DpoAnchor.State, p_sState)
            Case Support.cEnum.DpoLineAnchor.Frm941hi
                l_lIdCoDpo = AddDefaultDpo(p_cnData, Support.cEnum.DpoAnchor.State, p_sState)
            Case Support.cEnum.DpoLineAnchor.Frm941id
                l_lIdCoDpo = AddDefaultDpo(p_cnData, Support.cEnum.DpoAnchor.State, p_sState)
            Case Support.cEnum.DpoLineAnchor.Frm941id1
                l_lIdCoDpo = AddDefaultDpo(p_cnData, Support.cEnum.DpoAnchor.State, p_sState)
            Case Support.cEnum.DpoLineAnchor.Frm941ia
                l_lIdCoDpo = AddDefaultDpo(p_cnData, Support.cEnum.DpoAnchor.State, p_sState)
            Case Support.cEnum.DpoLineAnchor.Frm941ia1
                l_lIdCoDpo = AddDefaultDpo(p_cnData, Support.cEnum.DpoAnchor.State, p_sState)
            ' Frm941in is the only anchor that uses State100.
            Case Support.cEnum.DpoLineAnchor.Frm941in
                l_lIdCoDpo = AddDefaultDpo(p_cnData, Support.cEnum.DpoAnchor.State100, p_sState)
            Case Support.cEnum.DpoLineAnchor.Frm941me
                l_lIdCoDpo = AddDefaultDpo(p_cnData, Support.cEnum.DpoAnchor.State, p_sState)
            ' The two MA anchors differ. Frm941ma uses State101, while Frm941ma1 below uses the
            ' plain State anchor, so the two MA lines are requested under different deposit
            ' anchors.
            Case Support.cEnum.DpoLineAnchor.Frm941ma
                l_lIdCoDpo = AddDefaultDpo(p_cnData, Support.cEnum.DpoAnchor.State101, p_sState)
            Case Support.cEnum.DpoLineAnchor.Frm941ma1
                l_lIdCoDpo = AddDefaultDpo(p_cnData, Support.cEnum.DpoAnchor.State, p_sState)
            Case Support.cEnum.DpoLineAnchor.Frm941mn
                l_lIdCoDpo = AddDefaultDpo(p_cnData, Support.cEnum.DpoAnchor.State, p_sState)
            Case Support.cEnum.DpoLineAnchor.Frm941ms
                l_lIdCoDpo = AddDefaultDpo(p_cnData, Support.cEnum.DpoAnchor.State, p_sState)
            Case Support.cEnum.DpoLineAnchor.Frm941mo
                l_lIdCoDpo = AddDefaultDpo(p_cnData, Support.cEnum.DpoAnchor.State, p_sState)
            ' Frm941mt uses frm941si, in line with the "MT" special case in the withholding and
            ' unemployment groups above.
            Case Support.cEnum.DpoLineAnchor.Frm941mt
                l_lIdCoDpo = AddDefaultDpo(p_cnData, Support.cEnum.DpoAnchor.frm941si, p_sState)
            Case Support.cEnum.DpoLineAnchor.Frm941ne
                l_lIdCoDpo = AddDefaultDpo(p_cnData, Support.cEnum.DpoAnchor.State, p_sState)
            Case Support.cEnum.DpoLineAnchor.Frm941nh
                l_lIdCoDpo = AddDefaultDpo(p_cnData, Support.cEnum.DpoAnchor.State, p_sState)
            Case Support.cEnum.DpoLineAnchor.Frm941nv
                l_lIdCoDpo = AddDefaultDpo(p_cnData, Support.cEnum.DpoAnchor.State, p_sState)
            ' The two NV anchors differ. Frm941nv uses State, while Frm941nv1 uses frm941si.
            Case Support.cEnum.DpoLineAnchor.Frm941nv1
                l_lIdCoDpo = AddDefaultDpo(p_cnData, Support.cEnum.DpoAnchor.frm941si, p_sState)
            Case Support.cEnum.DpoLineAnchor.Frm941nj
                l_lIdCoDpo = AddDefaultDpo(p_cnData, Support.cEnum.DpoAnchor.frm941si, p_sState)
            Case Support.cEnum.DpoLineAnchor.Frm941nm
                l_lIdCoDpo = AddDefaultDpo(p_cnData, Support.cEnum.DpoAnchor.State, p_sState)
            Case Support.cEnum.DpoLineAnchor.Frm941ny
                l_lIdCoDpo = AddDefaultDpo(p_cnData, Support.cEnum.DpoAnchor.State, p_sState)
            ' All three OR lines use frm941si, in line with the "OR" special case above. The
            ' Frm941oregon_municipal_rules line below goes to State104 instead.
            Case Support.cEnum.DpoLineAnchor.Frm941or, Support.cEnum.DpoLineAnchor.Frm941or1, Support.cEnum.DpoLineAnchor.Frm941or2
                l_lIdCoDpo = AddDefaultDpo(p_cnData, Support.cEnum.DpoAnchor.frm941si, p_sState)
            Case Support.cEnum.DpoLineAnchor.Frm941oregon_municipal_rules
                l_lIdCoDpo = AddDefaultDpo(p_cnData, Support.cEnum.DpoAnchor.State104, p_sState)
            ' The two PR anchors differ. Frm941pr1 uses State, while Frm941pr uses State102, the
            ' only anchor mapped to State102.
            Case Support.cEnum.DpoLineAnchor.Frm941pr1
                l_lIdCoDpo = AddDefaultDpo(p_cnData, Support.cEnum.DpoAnchor.State, p_sState)
            Case Support.cEnum.DpoLineAnchor.Frm941pr
                l_lIdCoDpo = AddDefaultDpo(p_cnData, Support.cEnum.DpoAnchor.State102, p_sState)
            Case Support.cEnum.DpoLineAnchor.Frm941ri, Support.cEnum.DpoLineAnchor.Frm941ri1
                l_lIdCoDpo = AddDefaultDpo(p_cnData, Support.cEnum.DpoAnchor.State, p_sState)
            Case Support.cEnum.DpoLineAnchor.Frm941sc
                l_lIdCoDpo = AddDefaultDpo(p_cnData, Support.cEnum.DpoAnchor.State, p_sState)
            Case Support.cEnum.DpoLineAnchor.Frm941sd
                l_lIdCoDpo = AddDefaultDpo(p_cnData, Support.cEnum.DpoAnchor.State, p_sState)
            Case Support.cEnum.DpoLineAnchor.Frm941tn
                l_lIdCoDpo = AddDefaultDpo(p_cnData, Support.cEnum.DpoAnchor.State, p_sState)
            Case Support.cEnum.DpoLineAnchor.Frm941tx, Support.cEnum.DpoLineAnchor.Frm941tx1
                l_lIdCoDpo = AddDefaultDpo(p_cnData, Support.cEnum.DpoAnchor.State, p_sState)
            Case Support.cEnum.DpoLineAnchor.Frm941wa
                l_lIdCoDpo = AddDefaultDpo(p_cnData, Support.cEnum.DpoAnchor.State, p_sState)
            ' Frm941wa1 uses State103, while Frm941wa just above uses the plain State anchor, so
            ' the two WA lines are requested under different deposit anchors.
            Case Support.cEnum.DpoLineAnchor.Frm941wa1
                l_lIdCoDpo = AddDefaultDpo(p_cnData, Support.cEnum.DpoAnchor.State103, p_sState)
            Case Support.cEnum.DpoLineAnchor.Frm941wy
                l_lIdCoDpo = AddDefaultDpo(p_cnData, Support.cEnum.DpoAnchor.State, p_sState)
        End Select


        ' Only the table work is inside the Try. An exception raised by AddDefaultDpo in the
        ' Select above reaches the caller without passing through the handler below.
        Try
            ' The adapter and the command builder below together supply the INSERT used by Update.
            ' No insert command is written by hand.
            Dim l_cnDpoLine As New OleDbDataAdapter()
            ' The select has no WHERE clause, so Fill brings in every existing row. Its column
            ' list becomes the DataTable schema, and each column name used in the row writes below
            ' must exist in aCoDpoLine, or the DataRow indexer throws.
            l_cnDpoLine.SelectCommand = New OleDbCommand("SELECT * FROM aCoDpoLine", p_cnData)
            ' The command builder attaches itself to the adapter and derives the insert statement
            ' from the single-table SELECT when Update runs. Changing the select to a join or a
            ' computed column would stop it from generating that command.
            Dim l_cbDpoLine As New OleDbCommandBuilder(l_cnDpoLine)

            Dim l_dtDpoLine As New DataTable()
            ' Fill marks the loaded rows Unchanged, so they are not written back. Its real purpose
            ' here is to give the DataTable the table's columns and types; the cost of the call
            ' grows with the number of rows already in aCoDpoLine.
            l_cnDpoLine.Fill(l_dtDpoLine)

            ' NewRow returns a detached row with the table's columns and their default values. It
            ' becomes part of the table only at Rows.Add below, and only then will Update see it.
            Dim l_drDpoLine As DataRow = l_dtDpoLine.NewRow()
            ' Every case sets the same nine columns, and only their values differ. Three patterns
            ' recur. Deposit lines are ApplyToLiability True, IsRefund False and ReportIfZero
            ' True. Credit lines are ApplyToLiability True, IsRefund True and ReportIfZero False.
            ' Interest, penalty and previous-period lines have all three False.
            Select Case p_ecAnchor
                ' The title record is the only row typed RecordType.Title. It has the placeholder
                ' title "<None>" and ListPosition 0, below the positions 1 to 6 given to every
                ' line in this method. ReportIfZero is False, unlike the deposit lines.
                Case Support.cEnum.DpoLineAnchor.FrmHd
                    l_drDpoLine("IdCoDpo") = l_lIdCoDpo
                    l_drDpoLine("Status") = Support.cEnum.Status.Active
                    l_drDpoLine("RecordType") = Support.cEnum.RecordType.Title
                    l_drDpoLine("Title") = "<None>"
                    l_drDpoLine("ApplyToLiability") = True
                    l_drDpoLine("IsRefund") = False
                    l_drDpoLine("ReportIfZero") = False
                    l_drDpoLine("ListPosition") = 0
                    l_drDpoLine("Anchor") = Support.cEnum.DpoLineAnchor.FrmHd
                ' The federal deposit lines take positions 1, 2 and 3 under frm941fed, and the two
                ' credits take 5 and 6. No case in this method assigns position 4 under that
                ' parent.
                Case Support.cEnum.DpoLineAnchor.Frm941fed
                    l_drDpoLine("IdCoDpo") = l_lIdCoDpo
                    l_drDpoLine("Status") = Support.cEnum.Status.Active
                    l_drDpoLine("RecordType") = Support.cEnum.RecordType.Line
                    l_drDpoLine("Title") = "Federal Income Tax Deposits"
                    l_drDpoLine("ApplyToLiability") = True
                    l_drDpoLine("IsRefund") = False
                    l_drDpoLine("ReportIfZero") = True
                    l_drDpoLine("ListPosition") = 1
                    l_drDpoLine("Anchor") = Support.cEnum.DpoLineAnchor.Frm941fed
                Case Support.cEnum.DpoLineAnchor.Frm941f17ret
                    l_drDpoLine("IdCoDpo") = l_lIdCoDpo
                    l_drDpoLine("Status") = Support.cEnum.Status.Active
                    l_drDpoLine("RecordType") = Support.cEnum.RecordType.Line
                    l_drDpoLine("Title") = "Social Security Tax Deposits"
                    l_drDpoLine("ApplyToLiability") = True
                    l_drDpoLine("IsRefund") = False
                    l_drDpoLine("ReportIfZero") = True
                    l_drDpoLine("ListPosition") = 2
                    l_drDpoLine("Anchor") = Support.cEnum.DpoLineAnchor.Frm941f17ret
                Case Support.cEnum.DpoLineAnchor.Frm941fmed
                    l_drDpoLine("IdCoDpo") = l_lIdCoDpo
                    l_drDpoLine("Status") = Support.cEnum.Status.Active
                    l_drDpoLine("RecordType") = Support.cEnum.RecordType.Line
                    l_drDpoLine("Title") = "Medicare Tax Deposits"
                    l_drDpoLine("ApplyToLiability") = True
                    l_drDpoLine("IsRefund") = False
                    l_drDpoLine("ReportIfZero") = True
                    l_drDpoLine("ListPosition") = 3
                    l_drDpoLine("Anchor") = Support.cEnum.DpoLineAnchor.Frm941fmed
                ' The overpayment credit is marked as a refund and is not reported when zero, yet
                ' still applies to liability. FrmUCei below uses the same title under the frmUc
                ' parent.
                Case Support.cEnum.DpoLineAnchor.Frm941credot
                    l_drDpoLine("IdCoDpo") = l_lIdCoDpo
                    l_drDpoLine("Status") = Support.cEnum.Status.Active
                    l_drDpoLine("RecordType") = Support.cEnum.RecordType.Line
                    l_drDpoLine("Title") = "Credit for Overpayment"
                    l_drDpoLine("ApplyToLiability") = True
                    l_drDpoLine("IsRefund") = True
                    l_drDpoLine("ReportIfZero") = False
                    l_drDpoLine("ListPosition") = 5
                    l_drDpoLine("Anchor") = Support.cEnum.DpoLineAnchor.Frm941credot
                ' The COBRA credit follows the same refund pattern as the overpayment credit and
                ' takes position 6, the last federal position set here.
                Case Support.cEnum.DpoLineAnchor.Frm941ccobra
                    l_drDpoLine("IdCoDpo") = l_lIdCoDpo
                    l_drDpoLine("Status") = Support.cEnum.Status.Active
                    l_drDpoLine("RecordType") = Support.cEnum.RecordType.Line
                    l_drDpoLine("Title") = "Credit for COBRA Assistance"
                    l_drDpoLine("ApplyToLiability") = True
                    l_drDpoLine("IsRefund") = True
                    l_drDpoLine("ReportIfZero") = False
                    l_drDpoLine("ListPosition") = 6
                    l_drDpoLine("Anchor") = Support.cEnum.DpoLineAnchor.Frm941ccobra
                ' The FUTA deposit line takes position 1 under frmUc, and the FrmUCei credit that
                ' follows takes position 2.
                Case Support.cEnum.DpoLineAnchor.FrmUCes
                    l_drDpoLine("IdCoDpo") = l_lIdCoDpo
                    l_drDpoLine("Status") = Support.cEnum.Status.Active
                    l_drDpoLine("RecordType") = Support.cEnum.RecordType.Line
                    l_drDpoLine("Title") = "FUTA Deposits"
                    l_drDpoLine("ApplyToLiability") = True
                    l_drDpoLine("IsRefund") = False
                    l_drDpoLine("ReportIfZero") = True
                    l_drDpoLine("ListPosition") = 1
                    l_drDpoLine("Anchor") = Support.cEnum.DpoLineAnchor.FrmUCes
                ' Same title and flags as Frm941credot, but a different parent and position 2. The
                ' two rows can only be told apart by IdCoDpo and Anchor.
                Case Support.cEnum.DpoLineAnchor.FrmUCei
                    l_drDpoLine("IdCoDpo") = l_lIdCoDpo
                    l_drDpoLine("Status") = Support.cEnum.Status.Active
                    l_drDpoLine("RecordType") = Support.cEnum.RecordType.Line
                    l_drDpoLine("Title") = "Credit for Overpayment"
                    l_drDpoLine("ApplyToLiability") = True
                    l_drDpoLine("IsRefund") = True
                    l_drDpoLine("ReportIfZero") = False
                    l_drDpoLine("ListPosition") = 2
                    l_drDpoLine("Anchor") = Support.cEnum.DpoLineAnchor.FrmUCei
                ' The title is built from the caller's state code: "NJ" gives "NJ Income Tax
                ' Deposits". This line takes position 1 under whichever withholding parent the
                ' first Select chose for that state.
                Case Support.cEnum.DpoLineAnchor.Frm941sifed
                    l_drDpoLine("IdCoDpo") = l_lIdCoDpo
                    l_drDpoLine("Status") = Support.cEnum.Status.Active
                    l_drDpoLine("RecordType") = Support.cEnum.RecordType.Line
                    l_drDpoLine("Title") = p_sState & " Income Tax Deposits"
                    l_drDpoLine("ApplyToLiability") = True
                    l_drDpoLine("IsRefund") = False
                    l_drDpoLine("ReportIfZero") = True
                    l_drDpoLine("ListPosition") = 1
                    l_drDpoLine("Anchor") = Support.cEnum.DpoLineAnchor.Frm941sifed

                ' The state withholding lines take positions 1 and 3 to 6; position 2 is not used
                ' in this group. For "MT" the title gains "WH": "MT" gives "MT WH Interest", while
                ' "TX" gives "TX Interest".
                Case Support.cEnum.DpoLineAnchor.Frm941scbra
                    l_drDpoLine("IdCoDpo") = l_lIdCoDpo
                    l_drDpoLine("Status") = Support.cEnum.Status.Active
                    l_drDpoLine("RecordType") = Support.cEnum.RecordType.Line
                    Select Case p_sState
                        Case "MT"
                            l_drDpoLine("Title") = p_sState & " WH Interest"
                        Case Else
                            l_drDpoLine("Title") = p_sState & " Interest"
                    End Select

                    ' Interest does not apply to liability and is not reported when zero. The
                    ' penalty and previous-period lines below are set the same way.
                    l_drDpoLine("ApplyToLiability") = False
                    l_drDpoLine("IsRefund") = False
                    l_drDpoLine("ReportIfZero") = False
                    l_drDpoLine("ListPosition") = 3
                    l_drDpoLine("Anchor") = Support.cEnum.DpoLineAnchor.Frm941scbra
                ' The penalty line takes position 4 and follows the same MT "WH" rule: "MT WH
                ' Penalty" against "CO Penalty" for "CO".
                Case Support.cEnum.DpoLineAnchor.Frm941slctfed
                    l_drDpoLine("IdCoDpo") = l_lIdCoDpo
                    l_drDpoLine("Status") = Support.cEnum.Status.Active
                    l_drDpoLine("RecordType") = Support.cEnum.RecordType.Line
                    Select Case p_sState
                        Case "MT"
                            l_drDpoLine("Title") = p_sState & " WH Penalty"
                        Case Else
                            l_drDpoLine("Title") = p_sState & " Penalty"
                    End Select

                    l_drDpoLine("ApplyToLiability") = False
                    l_drDpoLine("IsRefund") = False
                    l_drDpoLine("ReportIfZero") = False
                    l_drDpoLine("ListPosition") = 4
                    l_drDpoLine("Anchor") = Support.cEnum.DpoLineAnchor.Frm941slctfed
                ' The withholding credit is the one line in this group, apart from the deposit
                ' line, that applies to liability, and it is marked as a refund. "MT" gives "MT WH
                ' Credit".
                Case Support.cEnum.DpoLineAnchor.Frm941scredot
                    l_drDpoLine("IdCoDpo") = l_lIdCoDpo
                    l_drDpoLine("Status") = Support.cEnum.Status.Active
                    l_drDpoLine("RecordType") = Support.cEnum.RecordType.Line
                    Select Case p_sState
                        Case "MT"
                            l_drDpoLine("Title") = p_sState & " WH Credit"
                        Case Else
                            l_drDpoLine("Title") = p_sState & " Credit"
                    End Select

                    l_drDpoLine("ApplyToLiability") = True
                    l_drDpoLine("IsRefund") = True
                    l_drDpoLine("ReportIfZero") = False
                    l_drDpoLine("ListPosition") = 5
                    l_drDpoLine("Anchor") = Support.cEnum.DpoLineAnchor.Frm941scredot
                ' The amount due from the previous period takes position 6, the last in the
                ' withholding group. For "MT" the title reads "MT WH Due from Previous Period".
                Case Support.cEnum.DpoLineAnchor.Frm941sres

                    l_drDpoLine("IdCoDpo") = l_lIdCoDpo
                    l_drDpoLine("Status") = Support.cEnum.Status.Active
                    l_drDpoLine("RecordType") = Support.cEnum.RecordType.Line
                    Select Case p_sState
                        Case "MT"
                            l_drDpoLine("Title") = p_sState & " WH Due from Previous Period"
                        Case Else
                            l_drDpoLine("Title") = p_sState & " Due from Previous Period"
                    End Select

                    l_drDpoLine("ApplyToLiability") = False
                    l_drDpoLine("IsRefund") = False
                    l_drDpoLine("ReportIfZero") = False
                    l_drDpoLine("ListPosition") = 6
                    l_drDpoLine("Anchor") = Support.cEnum.DpoLineAnchor.Frm941sres
                ' Only "RI" changes this title: "RI" gives "RI Employment Sec Deposits", and any
                ' other code, for example "OR", gives "OR Unemployment Ins Deposits". The line
                ' takes position 2, after the FUTA line's 1 where both share the frmUc parent.
                Case Support.cEnum.DpoLineAnchor.FrmUCui
                    l_drDpoLine("IdCoDpo") = l_lIdCoDpo
                    l_drDpoLine("Status") = Support.cEnum.Status.Active
                    l_drDpoLine("RecordType") = Support.cEnum.RecordType.Line
                    Select Case p_sState
                        Case "RI"
                            l_drDpoLine("Title") = p_sState & " Employment Sec Deposits"
                        Case Else
                            l_drDpoLine("Title") = p_sState & " Unemployment Ins Deposits"
                    End Select

                    l_drDpoLine("ApplyToLiability") = True
                    l_drDpoLine("IsRefund") = False
                    l_drDpoLine("ReportIfZero") = True
                    l_drDpoLine("ListPosition") = 2
                    l_drDpoLine("Anchor") = Support.cEnum.DpoLineAnchor.FrmUCui
                ' Unemployment interest takes position 3, the same position as withholding
                ' interest. For "MT" the "UI" infix gives "MT UI Interest", so it differs from "MT
                ' WH Interest", which is requested under the same frm941si and "MT" pair.
                Case Support.cEnum.DpoLineAnchor.FrmUCudol
                    l_drDpoLine("IdCoDpo") = l_lIdCoDpo
                    l_drDpoLine("Status") = Support.cEnum.Status.Active
                    l_drDpoLine("RecordType") = Support.cEnum.RecordType.Line
                    Select Case p_sState
                        Case "MT"
                            l_drDpoLine("Title") = p_sState & " UI Interest"
                        Case Else
                            l_drDpoLine("Title") = p_sState & " Interest"
                    End Select

                    l_drDpoLine("ApplyToLiability") = False
                    l_drDpoLine("IsRefund") = False
                    l_drDpoLine("ReportIfZero") = False
                    l_drDpoLine("ListPosition") = 3
                    l_drDpoLine("Anchor") = Support.cEnum.DpoLineAnchor.FrmUCudol
                ' The unemployment penalty mirrors the withholding penalty at position 4, with
                ' "UI" instead of "WH" for MT.
                Case Support.cEnum.DpoLineAnchor.FrmUCdhr
                    l_drDpoLine("IdCoDpo") = l_lIdCoDpo
                    l_drDpoLine("Status") = Support.cEnum.Status.Active
                    l_drDpoLine("RecordType") = Support.cEnum.RecordType.Line
                    Select Case p_sState
                        Case "MT"
                            l_drDpoLine("Title") = p_sState & " UI Penalty"
                        Case Else
                            l_drDpoLine("Title") = p_sState & " Penalty"
                    End Select

                    l_drDpoLine("ApplyToLiability") = False
                    l_drDpoLine("IsRefund") = False
                    l_drDpoLine("ReportIfZero") = False
                    l_drDpoLine("ListPosition") = 4
                    l_drDpoLine("Anchor") = Support.cEnum.DpoLineAnchor.FrmUCdhr
                ' The unemployment credit mirrors the withholding credit: it applies to liability,
                ' is a refund and sits at position 5. "MT" gives "MT UI Credit".
                Case Support.cEnum.DpoLineAnchor.FrmUCcredot
                    l_drDpoLine("IdCoDpo") = l_lIdCoDpo
                    l_drDpoLine("Status") = Support.cEnum.Status.Active
                    l_drDpoLine("RecordType") = Support.cEnum.RecordType.Line
                    Select Case p_sState
                        Case "MT"
                            l_drDpoLine("Title") = p_sState & " UI Credit"
                        Case Else
                            l_drDpoLine("Title") = p_sState & " Credit"
                    End Select

                    l_drDpoLine("ApplyToLiability") = True
                    l_drDpoLine("IsRefund") = True
                    l_drDpoLine("ReportIfZero") = False
                    l_drDpoLine("ListPosition") = 5
                    l_drDpoLine("Anchor") = Support.cEnum.DpoLineAnchor.FrmUCcredot
                ' The previous-period amount for unemployment takes position 6. For "MT" the title
                ' reads "MT UI Due from Previous Period".
                Case Support.cEnum.DpoLineAnchor.FrmUCccr
                    l_drDpoLine("IdCoDpo") = l_lIdCoDpo
                    l_drDpoLine("Status") = Support.cEnum.Status.Active
                    l_drDpoLine("RecordType") = Support.cEnum.RecordType.Line
                    Select Case p_sState
                        Case "MT"
                            l_drDpoLine("Title") = p_sState & " UI Due from Previous Period"
                        Case Else
                            l_drDpoLine("Title") = p_sState & " Due from Previous Period"
                    End Select

                    l_drDpoLine("ApplyToLiability") = False
                    l_drDpoLine("IsRefund") = False
                    l_drDpoLine("ReportIfZero") = False
                    l_drDpoLine("ListPosition") = 6
                    l_drDpoLine("Anchor") = Support.cEnum.DpoLineAnchor.FrmUCccr
                ' Same title and position as Frm941fed, but the row goes under the parent returned
                ' for Flfed with "**".
                Case Support.cEnum.DpoLineAnchor.Flfed
                    l_drDpoLine("IdCoDpo") = l_lIdCoDpo
                    l_drDpoLine("Status") = Support.cEnum.Status.Active
                    l_drDpoLine("RecordType") = Support.cEnum.RecordType.Line
                    l_drDpoLine("Title") = "Federal Income Tax Deposits"
                    l_drDpoLine("ApplyToLiability") = True
                    l_drDpoLine("IsRefund") = False
                    l_drDpoLine("ReportIfZero") = True
                    l_drDpoLine("ListPosition") = 1
                    l_drDpoLine("Anchor") = Support.cEnum.DpoLineAnchor.Flfed
                ' The title is built from the state code, as for Frm941sifed, and the parent is
                ' keyed by the same code.
                Case Support.cEnum.DpoLineAnchor.Flstatei
                    l_drDpoLine("IdCoDpo") = l_lIdCoDpo
                    l_drDpoLine("Status") = Support.cEnum.Status.Active
                    l_drDpoLine("RecordType") = Support.cEnum.RecordType.Line
                    l_drDpoLine("Title") = p_sState & " Income Tax Deposits"
                    l_drDpoLine("ApplyToLiability") = True
                    l_drDpoLine("IsRefund") = False
                    l_drDpoLine("ReportIfZero") = True
                    l_drDpoLine("ListPosition") = 1
                    l_drDpoLine("Anchor") = Support.cEnum.DpoLineAnchor.Flstatei
                ' Both the title and the parent are independent of p_sState, since the first
                ' Select passed "**" for this anchor.
                Case Support.cEnum.DpoLineAnchor.Flstatep
                    l_drDpoLine("IdCoDpo") = l_lIdCoDpo
                    l_drDpoLine("Status") = Support.cEnum.Status.Active
                    l_drDpoLine("RecordType") = Support.cEnum.RecordType.Line
                    l_drDpoLine("Title") = "Foreign Tax Deposits"
                    l_drDpoLine("ApplyToLiability") = True
                    l_drDpoLine("IsRefund") = False
                    l_drDpoLine("ReportIfZero") = True
                    l_drDpoLine("ListPosition") = 1
                    l_drDpoLine("Anchor") = Support.cEnum.DpoLineAnchor.Flstatep
                ' The state-specific deposit lines below all use the deposit pattern. Their titles
                ' are fixed text naming a state rather than built from p_sState, so a mismatched
                ' call such as Frm941al with "TX" writes an "AL ESA Deposits" row under the parent
                ' for "TX".
                Case Support.cEnum.DpoLineAnchor.Frm941al
                    l_drDpoLine("IdCoDpo") = l_lIdCoDpo
                    l_drDpoLine("Status") = Support.cEnum.Status.Active
                    l_drDpoLine("RecordType") = Support.cEnum.RecordType.Line
                    l_drDpoLine("Title") = "AL ESA Deposits"
                    l_drDpoLine("ApplyToLiability") = True
                    l_drDpoLine("IsRefund") = False
                    l_drDpoLine("ReportIfZero") = True
                    l_drDpoLine("ListPosition") = 3
                    l_drDpoLine("Anchor") = Support.cEnum.DpoLineAnchor.Frm941al
                Case Support.cEnum.DpoLineAnchor.Frm941az
                    l_drDpoLine("IdCoDpo") = l_lIdCoDpo
                    l_drDpoLine("Status") = Support.cEnum.Status.Active
                    l_drDpoLine("RecordType") = Support.cEnum.RecordType.Line
                    l_drDpoLine("Title") = "AZ JTT Deposits"
                    l_drDpoLine("ApplyToLiability") = True
                    l_drDpoLine("IsRefund") = False
                    l_drDpoLine("ReportIfZero") = True
                    l_drDpoLine("ListPosition") = 3
                    l_drDpoLine("Anchor") = Support.cEnum.DpoLineAnchor.Frm941az
                ' The CA lines take positions 3 and 4, the pair pattern also used by ID, IA and
                ' NV.
                Case Support.cEnum.DpoLineAnchor.Frm941ca
                    l_drDpoLine("IdCoDpo") = l_lIdCoDpo
                    l_drDpoLine("Status") = Support.cEnum.Status.Active
                    l_drDpoLine("RecordType") = Support.cEnum.RecordType.Line
                    l_drDpoLine("Title") = "CA SDI Deposits"
                    l_drDpoLine("ApplyToLiability") = True
                    l_drDpoLine("IsRefund") = False
                    l_drDpoLine("ReportIfZero") = True
                    l_drDpoLine("ListPosition") = 3
                    l_drDpoLine("Anchor") = Support.cEnum.DpoLineAnchor.Frm941ca
                Case Support.cEnum.DpoLineAnchor.Frm941ca1
                    l_drDpoLine("IdCoDpo") = l_lIdCoDpo
                    l_drDpoLine("Status") = Support.cEnum.Status.Active
                    l_drDpoLine("RecordType") = Support.cEnum.RecordType.Line
                    l_drDpoLine("Title") = "CA ETT Deposits"
                    l_drDpoLine("ApplyToLiability") = True
                    l_drDpoLine("IsRefund") = False
                    l_drDpoLine("ReportIfZero") = True
                    l_drDpoLine("ListPosition") = 4
                    l_drDpoLine("Anchor") = Support.cEnum.DpoLineAnchor.Frm941ca1
                Case Support.cEnum.DpoLineAnchor.Frm941dc
                    l_drDpoLine("IdCoDpo") = l_lIdCoDpo
                    l_drDpoLine("Status") = Support.cEnum.Status.Active
                    l_drDpoLine("RecordType") = Support.cEnum.RecordType.Line
                    l_drDpoLine("Title") = "DC AA Deposits"
                    l_drDpoLine("ApplyToLiability") = True
                    l_drDpoLine("IsRefund") = False
                    l_drDpoLine("ReportIfZero") = True
                    l_drDpoLine("ListPosition") = 3
                    l_drDpoLine("Anchor") = Support.cEnum.DpoLineAnchor.Frm941dc
                Case Support.cEnum.DpoLineAnchor.Frm941ga
                    l_drDpoLine("IdCoDpo") = l_lIdCoDpo
                    l_drDpoLine("Status") = Support.cEnum.Status.Active
                    l_drDpoLine("RecordType") = Support.cEnum.RecordType.Line
                    l_drDpoLine("Title") = "GA AA Deposits"
                    l_drDpoLine("ApplyToLiability") = True
                    l_drDpoLine("IsRefund") = False
                    l_drDpoLine("ReportIfZero") = True
                    l_drDpoLine("ListPosition") = 3
                    l_drDpoLine("Anchor") = Support.cEnum.DpoLineAnchor.Frm941ga
                Case Support.cEnum.DpoLineAnchor.Frm941hi
                    l_drDpoLine("IdCoDpo") = l_lIdCoDpo
                    l_drDpoLine("Status") = Support.cEnum.Status.Active
                    l_drDpoLine("RecordType") = Support.cEnum.RecordType.Line
                    l_drDpoLine("Title") = "HI E&T Assessment Deposits"
                    l_drDpoLine("ApplyToLiability") = True
                    l_drDpoLine("IsRefund") = False
                    l_drDpoLine("ReportIfZero") = True
                    l_drDpoLine("ListPosition") = 3
                    l_drDpoLine("Anchor") = Support.cEnum.DpoLineAnchor.Frm941hi
                ' IA Reserve takes position 3 and IA Surcharge takes 4, under the same State
                ' parent request.
                Case Support.cEnum.DpoLineAnchor.Frm941ia
                    l_drDpoLine("IdCoDpo") = l_lIdCoDpo
                    l_drDpoLine("Status") = Support.cEnum.Status.Active
                    l_drDpoLine("RecordType") = Support.cEnum.RecordType.Line
                    l_drDpoLine("Title") = "IA Reserve Deposits"
                    l_drDpoLine("ApplyToLiability") = True
                    l_drDpoLine("IsRefund") = False
                    l_drDpoLine("ReportIfZero") = True
                    l_drDpoLine("ListPosition") = 3
                    l_drDpoLine("Anchor") = Support.cEnum.DpoLineAnchor.Frm941ia
                Case Support.cEnum.DpoLineAnchor.Frm941ia1
                    l_drDpoLine("IdCoDpo") = l_lIdCoDpo
                    l_drDpoLine("Status") = Support.cEnum.Status.Active
                    l_drDpoLine("RecordType") = Support.cEnum.RecordType.Line
                    l_drDpoLine("Title") = "IA Surcharge Deposits"
                    l_drDpoLine("ApplyToLiability") = True
                    l_drDpoLine("IsRefund") = False
                    l_drDpoLine("ReportIfZero") = True
                    l_drDpoLine("ListPosition") = 4
                    l_drDpoLine("Anchor") = Support.cEnum.DpoLineAnchor.Frm941ia1
                ' ID RA takes position 3 and ID WFD takes 4, both requested under State.
                Case Support.cEnum.DpoLineAnchor.Frm941id
                    l_drDpoLine("IdCoDpo") = l_lIdCoDpo
                    l_drDpoLine("Status") = Support.cEnum.Status.Active
                    l_drDpoLine("RecordType") = Support.cEnum.RecordType.Line
                    l_drDpoLine("Title") = "ID RA Deposits"
                    l_drDpoLine("ApplyToLiability") = True
                    l_drDpoLine("IsRefund") = False
                    l_drDpoLine("ReportIfZero") = True
                    l_drDpoLine("ListPosition") = 3
                    l_drDpoLine("Anchor") = Support.cEnum.DpoLineAnchor.Frm941id
                Case Support.cEnum.DpoLineAnchor.Frm941id1
                    l_drDpoLine("IdCoDpo") = l_lIdCoDpo
                    l_drDpoLine("Status") = Support.cEnum.Status.Active
                    l_drDpoLine("RecordType") = Support.cEnum.RecordType.Line
                    l_drDpoLine("Title") = "ID WFD Deposits"
                    l_drDpoLine("ApplyToLiability") = True
                    l_drDpoLine("IsRefund") = False
                    l_drDpoLine("ReportIfZero") = True
                    l_drDpoLine("ListPosition") = 4
                    l_drDpoLine("Anchor") = Support.cEnum.DpoLineAnchor.Frm941id1
                ' The IN county line takes position 3 under its State100 parent.
                Case Support.cEnum.DpoLineAnchor.Frm941in
                    l_drDpoLine("IdCoDpo") = l_lIdCoDpo
                    l_drDpoLine("Status") = Support.cEnum.Status.Active
                    l_drDpoLine("RecordType") = Support.cEnum.RecordType.Line
                    l_drDpoLine("Title") = "IN County Tax Deposits"
                    l_drDpoLine("ApplyToLiability") = True
                    l_drDpoLine("IsRefund") = False
                    l_drDpoLine("ReportIfZero") = True
                    l_drDpoLine("ListPosition") = 3
                    l_drDpoLine("Anchor") = Support.cEnum.DpoLineAnchor.Frm941in
                ' MA Health Insurance is the only state-specific line at position 1. It sits under
                ' State101, while MA Workforce Training takes position 3 under State.
                Case Support.cEnum.DpoLineAnchor.Frm941ma
                    l_drDpoLine("IdCoDpo") = l_lIdCoDpo
                    l_drDpoLine("Status") = Support.cEnum.Status.Active
                    l_drDpoLine("RecordType") = Support.cEnum.RecordType.Line
                    l_drDpoLine("Title") = "MA Health Insurance Deposits"
                    l_drDpoLine("ApplyToLiability") = True
                    l_drDpoLine("IsRefund") = False
                    l_drDpoLine("ReportIfZero") = True
                    l_drDpoLine("ListPosition") = 1
                    l_drDpoLine("Anchor") = Support.cEnum.DpoLineAnchor.Frm941ma
                Case Support.cEnum.DpoLineAnchor.Frm941ma1
                    l_drDpoLine("IdCoDpo") = l_lIdCoDpo
                    l_drDpoLine("Status") = Support.cEnum.Status.Active
                    l_drDpoLine("RecordType") = Support.cEnum.RecordType.Line
                    l_drDpoLine("Title") = "MA Workforce Training Deposits"
                    l_drDpoLine("ApplyToLiability") = True
                    l_drDpoLine("IsRefund") = False
                    l_drDpoLine("ReportIfZero") = True
                    l_drDpoLine("ListPosition") = 3
                    l_drDpoLine("Anchor") = Support.cEnum.DpoLineAnchor.Frm941ma1
                Case Support.cEnum.DpoLineAnchor.Frm941me
                    l_drDpoLine("IdCoDpo") = l_lIdCoDpo
                    l_drDpoLine("Status") = Support.cEnum.Status.Active
                    l_drDpoLine("RecordType") = Support.cEnum.RecordType.Line
                    l_drDpoLine("Title") = "ME CSSF Deposits"
                    l_drDpoLine("ApplyToLiability") = True
                    l_drDpoLine("IsRefund") = False
                    l_drDpoLine("ReportIfZero") = True
                    l_drDpoLine("ListPosition") = 3
                    l_drDpoLine("Anchor") = Support.cEnum.DpoLineAnchor.Frm941me
                Case Support.cEnum.DpoLineAnchor.Frm941mn
                    l_drDpoLine("IdCoDpo") = l_lIdCoDpo
                    l_drDpoLine("Status") = Support.cEnum.Status.Active
                    l_drDpoLine("RecordType") = Support.cEnum.RecordType.Line
                    l_drDpoLine("Title") = "MN Workforce Enhancement Fee"
                    l_drDpoLine("ApplyToLiability") = True
                    l_drDpoLine("IsRefund") = False
                    l_drDpoLine("ReportIfZero") = True
                    l_drDpoLine("ListPosition") = 3
                    l_drDpoLine("Anchor") = Support.cEnum.DpoLineAnchor.Frm941mn

                ' MO, MS, MN, ME, NE, NH, NM and NY each add a single deposit line at position 3
                ' under DpoAnchor.State.
                Case Support.cEnum.DpoLineAnchor.Frm941mo
                    l_drDpoLine("IdCoDpo") = l_lIdCoDpo
                    l_drDpoLine("Status") = Support.cEnum.Status.Active
                    l_drDpoLine("RecordType") = Support.cEnum.RecordType.Line
                    l_drDpoLine("Title") = "MO UAF Deposits"
                    l_drDpoLine("ApplyToLiability") = True
                    l_drDpoLine("IsRefund") = False
                    l_drDpoLine("ReportIfZero") = True
                    l_drDpoLine("ListPosition") = 3
                    l_drDpoLine("Anchor") = Support.cEnum.DpoLineAnchor.Frm941mo
                Case Support.cEnum.DpoLineAnchor.Frm941ms
                    l_drDpoLine("IdCoDpo") = l_lIdCoDpo
                    l_drDpoLine("Status") = Support.cEnum.Status.Active
                    l_drDpoLine("RecordType") = Support.cEnum.RecordType.Line
                    l_drDpoLine("Title") = "MS Training Contribution"
                    l_drDpoLine("ApplyToLiability") = True
                    l_drDpoLine("IsRefund") = False
                    l_drDpoLine("ReportIfZero") = True
                    l_drDpoLine("ListPosition") = 3
                    l_drDpoLine("Anchor") = Support.cEnum.DpoLineAnchor.Frm941ms
                ' The MT fund line takes position 3 under frm941si, the same position that "MT WH
                ' Interest" and "MT UI Interest" take under the frm941si and "MT" request.
                Case Support.cEnum.DpoLineAnchor.Frm941mt
                    l_drDpoLine("IdCoDpo") = l_lIdCoDpo
                    l_drDpoLine("Status") = Support.cEnum.Status.Active
                    l_drDpoLine("RecordType") = Support.cEnum.RecordType.Line
                    l_drDpoLine("Title") = "MT Administrative Fund"
                    l_drDpoLine("ApplyToLiability") = True
                    l_drDpoLine("IsRefund") = False
                    l_drDpoLine("ReportIfZero") = True
                    l_drDpoLine("ListPosition") = 3
                    l_drDpoLine("Anchor") = Support.cEnum.DpoLineAnchor.Frm941mt
                Case Support.cEnum.DpoLineAnchor.Frm941ne
                    l_drDpoLine("IdCoDpo") = l_lIdCoDpo
                    l_drDpoLine("Status") = Support.cEnum.Status.Active
                    l_drDpoLine("RecordType") = Support.cEnum.RecordType.Line
                    l_drDpoLine("Title") = "NE SUIT"
                    l_drDpoLine("ApplyToLiability") = True
                    l_drDpoLine("IsRefund") = False
                    l_drDpoLine("ReportIfZero") = True
                    l_drDpoLine("ListPosition") = 3
                    l_drDpoLine("Anchor") = Support.cEnum.DpoLineAnchor.Frm941ne
                Case Support.cEnum.DpoLineAnchor.Frm941nh
                    l_drDpoLine("IdCoDpo") = l_lIdCoDpo
                    l_drDpoLine("Status") = Support.cEnum.Status.Active
                    l_drDpoLine("RecordType") = Support.cEnum.RecordType.Line
                    l_drDpoLine("Title") = "NH Administrative Cont"
                    l_drDpoLine("ApplyToLiability") = True
                    l_drDpoLine("IsRefund") = False
                    l_drDpoLine("ReportIfZero") = True
                    l_drDpoLine("ListPosition") = 3
                    l_drDpoLine("Anchor") = Support.cEnum.DpoLineAnchor.Frm941nh
                Case Support.cEnum.DpoLineAnchor.Frm941nv
                    l_drDpoLine("IdCoDpo") = l_lIdCoDpo
                    l_drDpoLine("Status") = Support.cEnum.Status.Active
                    l_drDpoLine("RecordType") = Support.cEnum.RecordType.Line
                    l_drDpoLine("Title") = "NV Career Enhancement"
                    l_drDpoLine("ApplyToLiability") = True
                    l_drDpoLine("IsRefund") = False
                    l_drDpoLine("ReportIfZero") = True
                    l_drDpoLine("ListPosition") = 3
                    l_drDpoLine("Anchor") = Support.cEnum.DpoLineAnchor.Frm941nv
                ' NV MBT takes position 4 under frm941si, while NV Career Enhancement, above,
                ' takes 3 under State.
                Case Support.cEnum.DpoLineAnchor.Frm941nv1
                    l_drDpoLine("IdCoDpo") = l_lIdCoDpo
                    l_drDpoLine("Status") = Support.cEnum.Status.Active
                    l_drDpoLine("RecordType") = Support.cEnum.RecordType.Line
                    l_drDpoLine("Title") = "NV MBT Deposits"
                    l_drDpoLine("ApplyToLiability") = True
                    l_drDpoLine("IsRefund") = False
                    l_drDpoLine("ReportIfZero") = True
                    l_drDpoLine("ListPosition") = 4
                    l_drDpoLine("Anchor") = Support.cEnum.DpoLineAnchor.Frm941nv1

                ' The combined NJ line takes position 3 under frm941si, the same deposit anchor NJ
                ' withholding and unemployment lines use.
                Case Support.cEnum.DpoLineAnchor.Frm941nj
                    l_drDpoLine("IdCoDpo") = l_lIdCoDpo
                    l_drDpoLine("Status") = Support.cEnum.Status.Active
                    l_drDpoLine("RecordType") = Support.cEnum.RecordType.Line
                    l_drDpoLine("Title") = "NJ DI WF HC & FL Tax Deposits"
                    l_drDpoLine("ApplyToLiability") = True
                    l_drDpoLine("IsRefund") = False
                    l_drDpoLine("ReportIfZero") = True
                    l_drDpoLine("ListPosition") = 3
                    l_drDpoLine("Anchor") = Support.cEnum.DpoLineAnchor.Frm941nj
                Case Support.cEnum.DpoLineAnchor.Frm941nm
                    l_drDpoLine("IdCoDpo") = l_lIdCoDpo
                    l_drDpoLine("Status") = Support.cEnum.Status.Active
                    l_drDpoLine("RecordType") = Support.cEnum.RecordType.Line
                    l_drDpoLine("Title") = "NM State Trust Fund Deposits"
                    l_drDpoLine("ApplyToLiability") = True
                    l_drDpoLine("IsRefund") = False
                    l_drDpoLine("ReportIfZero") = True
                    l_drDpoLine("ListPosition") = 3
                    l_drDpoLine("Anchor") = Support.cEnum.DpoLineAnchor.Frm941nm

                Case Support.cEnum.DpoLineAnchor.Frm941ny
                    l_drDpoLine("IdCoDpo") = l_lIdCoDpo
                    l_drDpoLine("Status") = Support.cEnum.Status.Active
                    l_drDpoLine("RecordType") = Support.cEnum.RecordType.Line
                    l_drDpoLine("Title") = "NY Reemployment Service"
                    l_drDpoLine("ApplyToLiability") = True
                    l_drDpoLine("IsRefund") = False
                    l_drDpoLine("ReportIfZero") = True
                    l_drDpoLine("ListPosition") = 3
                    l_drDpoLine("Anchor") = Support.cEnum.DpoLineAnchor.Frm941ny
                ' OR lines take positions 3, 4 and 5 under frm941si. The Multnomah County line
                ' that follows takes 6 under State104.
                Case Support.cEnum.DpoLineAnchor.Frm941or
                    l_drDpoLine("IdCoDpo") = l_lIdCoDpo
                    l_drDpoLine("Status") = Support.cEnum.Status.Active
                    l_drDpoLine("RecordType") = Support.cEnum.RecordType.Line
                    l_drDpoLine("Title") = "OR Worker's Benefit Fund"
                    l_drDpoLine("ApplyToLiability") = True
                    l_drDpoLine("IsRefund") = False
                    l_drDpoLine("ReportIfZero") = True
                    l_drDpoLine("ListPosition") = 3
                    l_drDpoLine("Anchor") = Support.cEnum.DpoLineAnchor.Frm941or
                Case Support.cEnum.DpoLineAnchor.Frm941or1
                    l_drDpoLine("IdCoDpo") = l_lIdCoDpo
                    l_drDpoLine("Status") = Support.cEnum.Status.Active
                    l_drDpoLine("RecordType") = Support.cEnum.RecordType.Line
                    l_drDpoLine("Title") = "OR Tri-Met Transit Deposits"
                    l_drDpoLine("ApplyToLiability") = True
                    l_drDpoLine("IsRefund") = False
                    l_drDpoLine("ReportIfZero") = True
                    l_drDpoLine("ListPosition") = 4
                    l_drDpoLine("Anchor") = Support.cEnum.DpoLineAnchor.Frm941or1
                Case Support.cEnum.DpoLineAnchor.Frm941or2
                    l_drDpoLine("IdCoDpo") = l_lIdCoDpo
                    l_drDpoLine("Status") = Support.cEnum.Status.Active
                    l_drDpoLine("RecordType") = Support.cEnum.RecordType.Line
                    l_drDpoLine("Title") = "OR Lane Transit Deposits"
                    l_drDpoLine("ApplyToLiability") = True
                    l_drDpoLine("IsRefund") = False
                    l_drDpoLine("ReportIfZero") = True
                    l_drDpoLine("ListPosition") = 5
                    l_drDpoLine("Anchor") = Support.cEnum.DpoLineAnchor.Frm941or2
                Case Support.cEnum.DpoLineAnchor.Frm941oregon_municipal_rules
                    l_drDpoLine("IdCoDpo") = l_lIdCoDpo
                    l_drDpoLine("Status") = Support.cEnum.Status.Active
                    l_drDpoLine("RecordType") = Support.cEnum.RecordType.Line
                    l_drDpoLine("Title") = "Multnomah County Deposits"
                    l_drDpoLine("ApplyToLiability") = True
                    l_drDpoLine("IsRefund") = False
                    l_drDpoLine("ReportIfZero") = True
                    l_drDpoLine("ListPosition") = 6
                    l_drDpoLine("Anchor") = Support.cEnum.DpoLineAnchor.Frm941oregon_municipal_rules
                ' PR Special Assessment takes position 5 under State, and PR Disability takes 6
                ' under State102.
                Case Support.cEnum.DpoLineAnchor.Frm941pr1
                    l_drDpoLine("IdCoDpo") = l_lIdCoDpo
                    l_drDpoLine("Status") = Support.cEnum.Status.Active
                    l_drDpoLine("RecordType") = Support.cEnum.RecordType.Line
                    l_drDpoLine("Title") = "PR Special Assessment Deposits"
                    l_drDpoLine("ApplyToLiability") = True
                    l_drDpoLine("IsRefund") = False
                    l_drDpoLine("ReportIfZero") = True
                    l_drDpoLine("ListPosition") = 5
                    l_drDpoLine("Anchor") = Support.cEnum.DpoLineAnchor.Frm941pr1
                Case Support.cEnum.DpoLineAnchor.Frm941pr
                    l_drDpoLine("IdCoDpo") = l_lIdCoDpo
                    l_drDpoLine("Status") = Support.cEnum.Status.Active
                    l_drDpoLine("RecordType") = Support.cEnum.RecordType.Line
                    l_drDpoLine("Title") = "PR Disability Deposits"
                    l_drDpoLine("ApplyToLiability") = True
                    l_drDpoLine("IsRefund") = False
                    l_drDpoLine("ReportIfZero") = True
                    l_drDpoLine("ListPosition") = 6
                    l_drDpoLine("Anchor") = Support.cEnum.DpoLineAnchor.Frm941pr

                ' RI Disability takes position 5 and RI Job Development takes 6, both requested
                ' under State.
                Case Support.cEnum.DpoLineAnchor.Frm941ri
                    l_drDpoLine("IdCoDpo") = l_lIdCoDpo
                    l_drDpoLine("Status") = Support.cEnum.Status.Active
                    l_drDpoLine("RecordType") = Support.cEnum.RecordType.Line
                    l_drDpoLine("Title") = "RI Disability Deposits"
                    l_drDpoLine("ApplyToLiability") = True
                    l_drDpoLine("IsRefund") = False
                    l_drDpoLine("ReportIfZero") = True
                    l_drDpoLine("ListPosition") = 5
                    l_drDpoLine("Anchor") = Support.cEnum.DpoLineAnchor.Frm941ri
                Case Support.cEnum.DpoLineAnchor.Frm941ri1
                    l_drDpoLine("IdCoDpo") = l_lIdCoDpo
                    l_drDpoLine("Status") = Support.cEnum.Status.Active
                    l_drDpoLine("RecordType") = Support.cEnum.RecordType.Line
                    l_drDpoLine("Title") = "RI Job Development"
                    l_drDpoLine("ApplyToLiability") = True
                    l_drDpoLine("IsRefund") = False
                    l_drDpoLine("ReportIfZero") = True
                    l_drDpoLine("ListPosition") = 6
                    l_drDpoLine("Anchor") = Support.cEnum.DpoLineAnchor.Frm941ri1

                ' SC, SD and TN each add one line at position 5 under State, unlike most
                ' single-line states, which use 3.
                Case Support.cEnum.DpoLineAnchor.Frm941sc
                    l_drDpoLine("IdCoDpo") = l_lIdCoDpo
                    l_drDpoLine("Status") = Support.cEnum.Status.Active
                    l_drDpoLine("RecordType") = Support.cEnum.RecordType.Line
                    l_drDpoLine("Title") = "SC Contingency Assessment"
                    l_drDpoLine("ApplyToLiability") = True
                    l_drDpoLine("IsRefund") = False
                    l_drDpoLine("ReportIfZero") = True
                    l_drDpoLine("ListPosition") = 5
                    l_drDpoLine("Anchor") = Support.cEnum.DpoLineAnchor.Frm941sc

                Case Support.cEnum.DpoLineAnchor.Frm941sd
                    l_drDpoLine("IdCoDpo") = l_lIdCoDpo
                    l_drDpoLine("Status") = Support.cEnum.Status.Active
                    l_drDpoLine("RecordType") = Support.cEnum.RecordType.Line
                    l_drDpoLine("Title") = "SD Investment Fee"
                    l_drDpoLine("ApplyToLiability") = True
                    l_drDpoLine("IsRefund") = False
                    l_drDpoLine("ReportIfZero") = True
                    l_drDpoLine("ListPosition") = 5
                    l_drDpoLine("Anchor") = Support.cEnum.DpoLineAnchor.Frm941sd
                Case Support.cEnum.DpoLineAnchor.Frm941tn
                    l_drDpoLine("IdCoDpo") = l_lIdCoDpo
                    l_drDpoLine("Status") = Support.cEnum.Status.Active
                    l_drDpoLine("RecordType") = Support.cEnum.RecordType.Line
                    l_drDpoLine("Title") = "TN Job Skills Fee"
                    l_drDpoLine("ApplyToLiability") = True
                    l_drDpoLine("IsRefund") = False
                    l_drDpoLine("ReportIfZero") = True
                    l_drDpoLine("ListPosition") = 5
                    l_drDpoLine("Anchor") = Support.cEnum.DpoLineAnchor.Frm941tn

                ' TX Employment & Training takes position 5 and the UI Obligation Assessment takes
                ' 6, both under State.
                Case Support.cEnum.DpoLineAnchor.Frm941tx
                    l_drDpoLine("IdCoDpo") = l_lIdCoDpo
                    l_drDpoLine("Status") = Support.cEnum.Status.Active
                    l_drDpoLine("RecordType") = Support.cEnum.RecordType.Line
                    l_drDpoLine("Title") = "TX Employment & Training"
                    l_drDpoLine("ApplyToLiability") = True
                    l_drDpoLine("IsRefund") = False
                    l_drDpoLine("ReportIfZero") = True
                    l_drDpoLine("ListPosition") = 5
                    l_drDpoLine("Anchor") = Support.cEnum.DpoLineAnchor.Frm941tx
                Case Support.cEnum.DpoLineAnchor.Frm941tx1
                    l_drDpoLine("IdCoDpo") = l_lIdCoDpo
                    l_drDpoLine("Status") = Support.cEnum.Status.Active
                    l_drDpoLine("RecordType") = Support.cEnum.RecordType.Line
                    l_drDpoLine("Title") = "TX UI Obligation Assessment"
                    l_drDpoLine("ApplyToLiability") = True
                    l_drDpoLine("IsRefund") = False
                    l_drDpoLine("ReportIfZero") = True
                    l_drDpoLine("ListPosition") = 6
                    l_drDpoLine("Anchor") = Support.cEnum.DpoLineAnchor.Frm941tx1
                ' The WA Employment Admin Fund takes position 5 under State, while the Industrial
                ' Ins Fund that follows takes 6 under State103.
                Case Support.cEnum.DpoLineAnchor.Frm941wa
                    l_drDpoLine("IdCoDpo") = l_lIdCoDpo
                    l_drDpoLine("Status") = Support.cEnum.Status.Active
                    l_drDpoLine("RecordType") = Support.cEnum.RecordType.Line
                    l_drDpoLine("Title") = "WA Employment Admin Fund"
                    l_drDpoLine("ApplyToLiability") = True
                    l_drDpoLine("IsRefund") = False
                    l_drDpoLine("ReportIfZero") = True
                    l_drDpoLine("ListPosition") = 5
                    l_drDpoLine("Anchor") = Support.cEnum.DpoLineAnchor.Frm941wa
                Case Support.cEnum.DpoLineAnchor.Frm941wa1
                    l_drDpoLine("IdCoDpo") = l_lIdCoDpo
                    l_drDpoLine("Status") = Support.cEnum.Status.Active
                    l_drDpoLine("RecordType") = Support.cEnum.RecordType.Line
                    l_drDpoLine("Title") = "WA Industrial Ins Fund"
                    l_drDpoLine("ApplyToLiability") = True
                    l_drDpoLine("IsRefund") = False
                    l_drDpoLine("ReportIfZero") = True
                    l_drDpoLine("ListPosition") = 6
                    l_drDpoLine("Anchor") = Support.cEnum.DpoLineAnchor.Frm941wa1

                ' WY adds one deposit line at position 3 under State.
                Case Support.cEnum.DpoLineAnchor.Frm941wy
                    l_drDpoLine("IdCoDpo") = l_lIdCoDpo
                    l_drDpoLine("Status") = Support.cEnum.Status.Active
                    l_drDpoLine("RecordType") = Support.cEnum.RecordType.Line
                    l_drDpoLine("Title") = "WY ESF Deposits"
                    l_drDpoLine("ApplyToLiability") = True
                    l_drDpoLine("IsRefund") = False
                    l_drDpoLine("ReportIfZero") = True
                    l_drDpoLine("ListPosition") = 3
                    l_drDpoLine("Anchor") = Support.cEnum.DpoLineAnchor.Frm941wy
            End Select

            ' Adding the row marks it as Added. Without this step Update would find no changed
            ' rows and insert nothing.
            l_dtDpoLine.Rows.Add(l_drDpoLine)

            ' Update runs the builder's insert for the one Added row and skips the Unchanged rows
            ' from Fill. A missing required column, a type mismatch or a constraint violation
            ' raised here is handled by the Catch below.
            l_cnDpoLine.Update(l_dtDpoLine)
        Catch ex As Exception
            ' Any failure in building, filling or saving is shown in full, stack trace included,
            ' and then passed on to the caller. Nothing here removes the deposit form created
            ' before the Try.
            MsgBox(ex.ToString())
            ' A bare Throw passes on the original exception with its stack trace intact, after the
            ' message box has been closed.
            Throw
        End Try
    End Sub

#End Region

End Class
