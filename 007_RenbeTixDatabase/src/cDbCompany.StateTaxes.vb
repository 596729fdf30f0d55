' Sets up the posting data for one state code on an open OLE DB connection. The single Shared
' routine, AddStateTaxes, returns nothing and makes all its changes through calls to
' AddDpoPostingRule, AddDpoLineItem, AddDedPostingRule, AddStateDeduction and AddTaxPostingRule.
' It passes the connection to each of them and the state code to all but AddStateDeduction. A
' Select Case on the code picks one fixed list of calls, and each non-empty list is built from one
' of three shapes: a full shape of NetPayroll, TheDeposit and StateWithholding blocks; a gross
' shape led by a GrossPayroll rule; or a TheDeposit block on its own, with a few states adding
' extra blocks or anchors such as AL1 or OR_KICKER. After the Select, three Integer IDs each gate
' a group of posRp calls, and the wait cursor raised at the start is lowered as the last step.
#Region " Imports "
Imports System.math
Imports System.Data.OleDb
Imports System.Windows.Forms
Imports RenbeTix.Support
Imports RenbeTix.Support.Convert
Imports RenbeTix.Support.cEnum
Imports RenbeTix.Database.cDbEmployee
#End Region
Partial Public Class cDbCompany
#Region " AddStateTaxes() "
    'Do not use the Form.Cursor or you could use a lot of memory for the Windows Handles.
    '  Use Cursor.Current which pulls the cursor from the stack.
    '  Not only is Cursor.Current faster, you don't need to worry about memory leaks.
    Public Shared Sub AddStateTaxes(ByRef ao_CNN As OleDb.OleDbConnection, ByVal as_State As String)
        ' The wait cursor is raised before the first helper call and lowered only by the
        ' assignment at the very end, after the posRp blocks. It therefore stays up for the whole
        ' run of whichever Case is chosen, and also for a code that matches no Case.
        Cursor.Current = Cursors.WaitCursor

        'Initialize
        Dim li_FederalID As Integer = 0
        ' Like li_FederalID above, 0 stands for no ID here. The If at the end converts the Integer
        ' to Boolean, so the liability posRp group runs only for a nonzero value.
        Dim li_LiabilityID As Integer = 0
        ' Gates the expense posRp group at the end in the same way; while it is 0 that group is
        ' skipped.
        Dim li_ExpenseID As Integer = 0

        ' VB runs only the first Case whose value equals as_State and never falls through into the
        ' next Case, so each Case body is complete on its own. A code with no Case here runs none
        ' of the helpers and goes straight to the ID checks after End Select.
        Select Case as_State
            ' AE has an empty body. Because Select Case does not fall through, it does not reach
            ' the AP body either, and the two codes end with the same result: no helper calls.
            Case "AE"
            ' For AE and AP the only effects of the method are the cursor change and whatever the
            ' ID checks after End Select do.
            Case "AP" 'No state income tax
            ' AK uses the deposit-only shape: one TheDeposit posting rule with its TheDeposit line
            ' item and the four Deposit...Wages line items, then the POST_TAX deduction rule and
            ' one state deduction, 8 calls in all. It has no NetPayroll block, no PreTax deduction
            ' rules and no StateWithholding or tax posting rules, all of which every full-shape
            ' case such as AL below does have.
            Case "AK"
                ' In every case an AddDpoPostingRule call comes first, and the AddDpoLineItem
                ' calls listed under it follow directly, before the next posting rule call. Keep
                ' that grouping when adding a line item to a state. as_State goes to every Dpo,
                ' Ded and Tax helper call.
                AddDpoPostingRule(ao_CNN, cEnum.DpoAnchor.TheDeposit, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.TheDeposit, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.DepositStateWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.DepositSUIWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.DepositFUTAWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.DepositSUTAWages, as_State)
                ' Every non-empty case calls AddDedPostingRule with POST_TAX exactly once,
                ' whatever its shape, and every AddStateDeduction call in the method comes after
                ' that POST_TAX call within its case.
                AddDedPostingRule(ao_CNN, cEnum.DedAnchor.POST_TAX, as_State)
                ' AddStateDeduction is the only helper here called without as_State; it gets just
                ' the connection and a DedAnchor. For AK the AK1 anchor is added as a deduction
                ' only, since the deposit block above carries no AK1 line item, whereas AL adds
                ' AL1 both ways.
                AddStateDeduction(ao_CNN, cEnum.DedAnchor.AK1)
            ' AL uses the full shape with one extra anchor, AL1, added as a deposit line item and
            ' as a state deduction. Counting calls: 9 in the NetPayroll block, 7 in the deposit
            ' block, POST_TAX, the AL1 deduction and 4 in the withholding block give 22.
            Case "AL"
                ' Opens the full shape: a NetPayroll posting rule, its NetPayroll line item and
                ' the four non-deposit wage line items StateWages, SUIWages, FUTAWages and
                ' SUTAWages, then the three PreTax deduction posting rules. These nine calls open
                ' every full-shape case unchanged.
                AddDpoPostingRule(ao_CNN, cEnum.DpoAnchor.NetPayroll, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.NetPayroll, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.StateWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.SUIWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.FUTAWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.SUTAWages, as_State)
                ' The three PreTax rules close the NetPayroll block in the full shape. The gross
                ' shape (CA, MT, NJ, OR) adds the same three but places them just before POST_TAX
                ' instead.
                AddDedPostingRule(ao_CNN, cEnum.DedAnchor.PreTax, as_State)
                AddDedPostingRule(ao_CNN, cEnum.DedAnchor.PreTaxStateIncomeTax, as_State)
                ' Wherever the PreTax rules appear they come as this same set in this same order:
                ' PreTax, PreTaxStateIncomeTax, then PreTaxFederalIncomeTax.
                AddDedPostingRule(ao_CNN, cEnum.DedAnchor.PreTaxFederalIncomeTax, as_State)

                ' Starts the deposit block: a TheDeposit posting rule, its TheDeposit line item
                ' and any state-specific line item. After those come DepositStateWages,
                ' DepositSUIWages, DepositFUTAWages and DepositSUTAWages, which mirror the four
                ' non-deposit wage items of the first block.
                AddDpoPostingRule(ao_CNN, cEnum.DpoAnchor.TheDeposit, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.TheDeposit, as_State)
                ' State-specific line items sit right after TheDeposit in this case and in every
                ' other case but one. AZ is the exception: it puts ConstructionFund after
                ' DepositSUTAWages.
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.AL1, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.DepositStateWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.DepositSUIWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.DepositFUTAWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.DepositSUTAWages, as_State)
                AddDedPostingRule(ao_CNN, cEnum.DedAnchor.POST_TAX, as_State)
                ' The state deduction follows POST_TAX, matching the rule kept in every case; its
                ' anchor has the same name as the line item added above.
                AddStateDeduction(ao_CNN, cEnum.DedAnchor.AL1)
                ' Starts the withholding block: a StateWithholding posting rule and line item,
                ' followed by the AdditionalWithholding and WithholdingExMedicare tax posting
                ' rules. AddTaxPostingRule is called only in this block, so states without it (the
                ' deposit-only ones and WA) get no tax posting rules from this method.
                AddDpoPostingRule(ao_CNN, cEnum.DpoAnchor.StateWithholding, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.StateWithholding, as_State)
                ' The two tax posting rules always come as a pair in this order,
                ' AdditionalWithholding then WithholdingExMedicare, and only right after a
                ' StateWithholding line item.
                AddTaxPostingRule(ao_CNN, cEnum.TaxAnchor.AdditionalWithholding, as_State)
                AddTaxPostingRule(ao_CNN, cEnum.TaxAnchor.WithholdingExMedicare, as_State)
            ' AR runs the full shape with nothing state-specific: 9 opening calls, 6 in the
            ' deposit block, POST_TAX and 4 withholding calls, 20 in all. CO, CT, DE, IL, KS, KY,
            ' LA, MD, MI, MO, NC, ND, OH, OK, UT, VA, VT, WI and WV repeat these same 20 calls in
            ' the same order. A change to the plain full shape therefore has to be made in each of
            ' those 20 cases.
            Case "AR"
                AddDpoPostingRule(ao_CNN, cEnum.DpoAnchor.NetPayroll, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.NetPayroll, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.StateWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.SUIWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.FUTAWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.SUTAWages, as_State)
                AddDedPostingRule(ao_CNN, cEnum.DedAnchor.PreTax, as_State)
                AddDedPostingRule(ao_CNN, cEnum.DedAnchor.PreTaxStateIncomeTax, as_State)
                AddDedPostingRule(ao_CNN, cEnum.DedAnchor.PreTaxFederalIncomeTax, as_State)

                AddDpoPostingRule(ao_CNN, cEnum.DpoAnchor.TheDeposit, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.TheDeposit, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.DepositStateWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.DepositSUIWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.DepositFUTAWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.DepositSUTAWages, as_State)
                AddDedPostingRule(ao_CNN, cEnum.DedAnchor.POST_TAX, as_State)
                AddDpoPostingRule(ao_CNN, cEnum.DpoAnchor.StateWithholding, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.StateWithholding, as_State)
                AddTaxPostingRule(ao_CNN, cEnum.TaxAnchor.AdditionalWithholding, as_State)
                AddTaxPostingRule(ao_CNN, cEnum.TaxAnchor.WithholdingExMedicare, as_State)
            ' AZ is the full shape plus ConstructionFund, added once as a deposit line item and
            ' once as a state deduction, 22 calls. The anchor name is the same in DpoLineAnchor
            ' and DedAnchor, as it is for most extras in this method.
            Case "AZ"
                AddDpoPostingRule(ao_CNN, cEnum.DpoAnchor.NetPayroll, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.NetPayroll, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.StateWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.SUIWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.FUTAWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.SUTAWages, as_State)
                AddDedPostingRule(ao_CNN, cEnum.DedAnchor.PreTax, as_State)
                AddDedPostingRule(ao_CNN, cEnum.DedAnchor.PreTaxStateIncomeTax, as_State)
                AddDedPostingRule(ao_CNN, cEnum.DedAnchor.PreTaxFederalIncomeTax, as_State)

                AddDpoPostingRule(ao_CNN, cEnum.DpoAnchor.TheDeposit, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.TheDeposit, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.DepositStateWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.DepositSUIWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.DepositFUTAWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.DepositSUTAWages, as_State)
                ' ConstructionFund is the only state line item placed after DepositSUTAWages
                ' rather than straight after TheDeposit.
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.ConstructionFund, as_State)
                AddDedPostingRule(ao_CNN, cEnum.DedAnchor.POST_TAX, as_State)
                ' Comes after POST_TAX, like every state deduction, even though its line item is
                ' last in the deposit block.
                AddStateDeduction(ao_CNN, cEnum.DedAnchor.ConstructionFund)
                AddDpoPostingRule(ao_CNN, cEnum.DpoAnchor.StateWithholding, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.StateWithholding, as_State)
                AddTaxPostingRule(ao_CNN, cEnum.TaxAnchor.AdditionalWithholding, as_State)
                AddTaxPostingRule(ao_CNN, cEnum.TaxAnchor.WithholdingExMedicare, as_State)
            ' CA uses the gross shape: one GrossPayroll posting rule whose line items are
            ' NetPayroll, TheDeposit, the state extras and the four Deposit...Wages items. There
            ' is no separate TheDeposit posting rule, and there are no StateWages, SUIWages,
            ' FUTAWages or SUTAWages line items. The four deduction rules then come together,
            ' three PreTax followed by POST_TAX. MT, NJ and OR share this shape.
            Case "CA"
                AddDpoPostingRule(ao_CNN, cEnum.DpoAnchor.GrossPayroll, as_State)
                ' In the gross shape NetPayroll is a line item under GrossPayroll rather than a
                ' posting rule of its own, and no DpoAnchor.NetPayroll rule is added for CA.
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.NetPayroll, as_State)
                ' TheDeposit likewise appears only as a line item under GrossPayroll; the gross
                ' shape adds no DpoAnchor.TheDeposit rule.
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.TheDeposit, as_State)
                ' The paired DisabilityWagesEE and DisabilityWagesER line items match the
                ' DisabilityEE and DisabilityER deductions added after POST_TAX. With the rule,
                ' eight line items, four deduction rules, two deductions and the withholding
                ' block, CA makes 19 calls.
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.DisabilityWagesEE, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.DisabilityWagesER, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.DepositStateWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.DepositSUIWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.DepositFUTAWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.DepositSUTAWages, as_State)
                AddDedPostingRule(ao_CNN, cEnum.DedAnchor.PreTax, as_State)
                AddDedPostingRule(ao_CNN, cEnum.DedAnchor.PreTaxStateIncomeTax, as_State)
                AddDedPostingRule(ao_CNN, cEnum.DedAnchor.PreTaxFederalIncomeTax, as_State)
                AddDedPostingRule(ao_CNN, cEnum.DedAnchor.POST_TAX, as_State)
                ' Both CA deductions come straight after POST_TAX, in EE then ER order, which is
                ' the same order as their line items.
                AddStateDeduction(ao_CNN, cEnum.DedAnchor.DisabilityEE)
                AddStateDeduction(ao_CNN, cEnum.DedAnchor.DisabilityER)

                ' These are the same four withholding calls the full shape ends with; the gross
                ' shape differs from the full shape only before this point.
                AddDpoPostingRule(ao_CNN, cEnum.DpoAnchor.StateWithholding, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.StateWithholding, as_State)
                AddTaxPostingRule(ao_CNN, cEnum.TaxAnchor.AdditionalWithholding, as_State)
                AddTaxPostingRule(ao_CNN, cEnum.TaxAnchor.WithholdingExMedicare, as_State)
            ' CO makes the same 20 calls as AR, in the same order.
            Case "CO"
                AddDpoPostingRule(ao_CNN, cEnum.DpoAnchor.NetPayroll, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.NetPayroll, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.StateWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.SUIWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.FUTAWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.SUTAWages, as_State)
                AddDedPostingRule(ao_CNN, cEnum.DedAnchor.PreTax, as_State)
                AddDedPostingRule(ao_CNN, cEnum.DedAnchor.PreTaxStateIncomeTax, as_State)
                AddDedPostingRule(ao_CNN, cEnum.DedAnchor.PreTaxFederalIncomeTax, as_State)

                AddDpoPostingRule(ao_CNN, cEnum.DpoAnchor.TheDeposit, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.TheDeposit, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.DepositStateWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.DepositSUIWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.DepositFUTAWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.DepositSUTAWages, as_State)
                AddDedPostingRule(ao_CNN, cEnum.DedAnchor.POST_TAX, as_State)
                AddDpoPostingRule(ao_CNN, cEnum.DpoAnchor.StateWithholding, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.StateWithholding, as_State)
                AddTaxPostingRule(ao_CNN, cEnum.TaxAnchor.AdditionalWithholding, as_State)
                AddTaxPostingRule(ao_CNN, cEnum.TaxAnchor.WithholdingExMedicare, as_State)
            ' CT is a copy of the AR sequence, 20 calls, with no state-specific anchors.
            Case "CT"
                AddDpoPostingRule(ao_CNN, cEnum.DpoAnchor.NetPayroll, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.NetPayroll, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.StateWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.SUIWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.FUTAWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.SUTAWages, as_State)
                AddDedPostingRule(ao_CNN, cEnum.DedAnchor.PreTax, as_State)
                AddDedPostingRule(ao_CNN, cEnum.DedAnchor.PreTaxStateIncomeTax, as_State)
                AddDedPostingRule(ao_CNN, cEnum.DedAnchor.PreTaxFederalIncomeTax, as_State)

                AddDpoPostingRule(ao_CNN, cEnum.DpoAnchor.TheDeposit, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.TheDeposit, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.DepositStateWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.DepositSUIWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.DepositFUTAWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.DepositSUTAWages, as_State)
                AddDedPostingRule(ao_CNN, cEnum.DedAnchor.POST_TAX, as_State)
                AddDpoPostingRule(ao_CNN, cEnum.DpoAnchor.StateWithholding, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.StateWithholding, as_State)
                AddTaxPostingRule(ao_CNN, cEnum.TaxAnchor.AdditionalWithholding, as_State)
                AddTaxPostingRule(ao_CNN, cEnum.TaxAnchor.WithholdingExMedicare, as_State)
            ' DC is the full shape with the DC1 anchor used as a deposit line item and as a state
            ' deduction, placed exactly where AL1 is for AL, 22 calls.
            Case "DC"
                AddDpoPostingRule(ao_CNN, cEnum.DpoAnchor.NetPayroll, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.NetPayroll, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.StateWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.SUIWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.FUTAWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.SUTAWages, as_State)
                AddDedPostingRule(ao_CNN, cEnum.DedAnchor.PreTax, as_State)
                AddDedPostingRule(ao_CNN, cEnum.DedAnchor.PreTaxStateIncomeTax, as_State)
                AddDedPostingRule(ao_CNN, cEnum.DedAnchor.PreTaxFederalIncomeTax, as_State)

                AddDpoPostingRule(ao_CNN, cEnum.DpoAnchor.TheDeposit, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.TheDeposit, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.DC1, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.DepositStateWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.DepositSUIWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.DepositFUTAWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.DepositSUTAWages, as_State)
                AddDedPostingRule(ao_CNN, cEnum.DedAnchor.POST_TAX, as_State)
                AddStateDeduction(ao_CNN, cEnum.DedAnchor.DC1)
                AddDpoPostingRule(ao_CNN, cEnum.DpoAnchor.StateWithholding, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.StateWithholding, as_State)
                AddTaxPostingRule(ao_CNN, cEnum.TaxAnchor.AdditionalWithholding, as_State)
                AddTaxPostingRule(ao_CNN, cEnum.TaxAnchor.WithholdingExMedicare, as_State)
            ' DE repeats the plain AR sequence of 20 calls.
            Case "DE"
                AddDpoPostingRule(ao_CNN, cEnum.DpoAnchor.NetPayroll, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.NetPayroll, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.StateWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.SUIWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.FUTAWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.SUTAWages, as_State)
                AddDedPostingRule(ao_CNN, cEnum.DedAnchor.PreTax, as_State)
                AddDedPostingRule(ao_CNN, cEnum.DedAnchor.PreTaxStateIncomeTax, as_State)
                AddDedPostingRule(ao_CNN, cEnum.DedAnchor.PreTaxFederalIncomeTax, as_State)

                AddDpoPostingRule(ao_CNN, cEnum.DpoAnchor.TheDeposit, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.TheDeposit, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.DepositStateWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.DepositSUIWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.DepositFUTAWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.DepositSUTAWages, as_State)
                AddDedPostingRule(ao_CNN, cEnum.DedAnchor.POST_TAX, as_State)
                AddDpoPostingRule(ao_CNN, cEnum.DpoAnchor.StateWithholding, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.StateWithholding, as_State)
                AddTaxPostingRule(ao_CNN, cEnum.TaxAnchor.AdditionalWithholding, as_State)
                AddTaxPostingRule(ao_CNN, cEnum.TaxAnchor.WithholdingExMedicare, as_State)
            ' FL is the smallest deposit-only case: the TheDeposit posting rule and line item, the
            ' four Deposit...Wages items and POST_TAX, 7 calls, with no state deduction. VI
            ' repeats these same seven calls.
            Case "FL"
                AddDpoPostingRule(ao_CNN, cEnum.DpoAnchor.TheDeposit, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.TheDeposit, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.DepositStateWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.DepositSUIWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.DepositFUTAWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.DepositSUTAWages, as_State)
                AddDedPostingRule(ao_CNN, cEnum.DedAnchor.POST_TAX, as_State)
            ' GA follows the AL pattern with GA1 as its single extra, giving 22 calls.
            Case "GA"
                AddDpoPostingRule(ao_CNN, cEnum.DpoAnchor.NetPayroll, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.NetPayroll, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.StateWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.SUIWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.FUTAWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.SUTAWages, as_State)
                AddDedPostingRule(ao_CNN, cEnum.DedAnchor.PreTax, as_State)
                AddDedPostingRule(ao_CNN, cEnum.DedAnchor.PreTaxStateIncomeTax, as_State)
                AddDedPostingRule(ao_CNN, cEnum.DedAnchor.PreTaxFederalIncomeTax, as_State)

                AddDpoPostingRule(ao_CNN, cEnum.DpoAnchor.TheDeposit, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.TheDeposit, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.GA1, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.DepositStateWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.DepositSUIWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.DepositFUTAWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.DepositSUTAWages, as_State)
                AddDedPostingRule(ao_CNN, cEnum.DedAnchor.POST_TAX, as_State)
                AddStateDeduction(ao_CNN, cEnum.DedAnchor.GA1)
                AddDpoPostingRule(ao_CNN, cEnum.DpoAnchor.StateWithholding, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.StateWithholding, as_State)
                AddTaxPostingRule(ao_CNN, cEnum.TaxAnchor.AdditionalWithholding, as_State)
                AddTaxPostingRule(ao_CNN, cEnum.TaxAnchor.WithholdingExMedicare, as_State)
            ' HI is the full shape with one extra line item, TDI, and three state deductions, TDI,
            ' HTDF and Adds. That gives 9 + 7 + POST_TAX + 3 deductions + 4 withholding calls =
            ' 24.
            Case "HI"
                AddDpoPostingRule(ao_CNN, cEnum.DpoAnchor.NetPayroll, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.NetPayroll, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.StateWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.SUIWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.FUTAWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.SUTAWages, as_State)
                AddDedPostingRule(ao_CNN, cEnum.DedAnchor.PreTax, as_State)
                AddDedPostingRule(ao_CNN, cEnum.DedAnchor.PreTaxStateIncomeTax, as_State)
                AddDedPostingRule(ao_CNN, cEnum.DedAnchor.PreTaxFederalIncomeTax, as_State)

                AddDpoPostingRule(ao_CNN, cEnum.DpoAnchor.TheDeposit, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.TheDeposit, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.TDI, as_State)
                ' HI adds DepositSUIWages before DepositStateWages, the reverse of the order used
                ' in every other deposit block. The set of calls is the same; only the order
                ' differs.
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.DepositSUIWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.DepositStateWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.DepositFUTAWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.DepositSUTAWages, as_State)
                AddDedPostingRule(ao_CNN, cEnum.DedAnchor.POST_TAX, as_State)
                ' Only TDI has a matching line item above; HTDF and Adds are added as deductions
                ' alone.
                AddStateDeduction(ao_CNN, cEnum.DedAnchor.TDI)
                AddStateDeduction(ao_CNN, cEnum.DedAnchor.HTDF)
                AddStateDeduction(ao_CNN, cEnum.DedAnchor.Adds)
                AddDpoPostingRule(ao_CNN, cEnum.DpoAnchor.StateWithholding, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.StateWithholding, as_State)
                AddTaxPostingRule(ao_CNN, cEnum.TaxAnchor.AdditionalWithholding, as_State)
                AddTaxPostingRule(ao_CNN, cEnum.TaxAnchor.WithholdingExMedicare, as_State)
            ' IA carries two extras, IA1 and IA2, each as a deposit line item and as a state
            ' deduction. Its deposit block therefore has 8 calls, and the case totals 9 + 8 + 1 +
            ' 2 + 4 = 24.
            Case "IA"
                AddDpoPostingRule(ao_CNN, cEnum.DpoAnchor.NetPayroll, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.NetPayroll, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.StateWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.SUIWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.FUTAWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.SUTAWages, as_State)
                AddDedPostingRule(ao_CNN, cEnum.DedAnchor.PreTax, as_State)
                AddDedPostingRule(ao_CNN, cEnum.DedAnchor.PreTaxStateIncomeTax, as_State)
                AddDedPostingRule(ao_CNN, cEnum.DedAnchor.PreTaxFederalIncomeTax, as_State)

                AddDpoPostingRule(ao_CNN, cEnum.DpoAnchor.TheDeposit, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.TheDeposit, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.IA1, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.IA2, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.DepositStateWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.DepositSUIWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.DepositFUTAWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.DepositSUTAWages, as_State)
                AddDedPostingRule(ao_CNN, cEnum.DedAnchor.POST_TAX, as_State)
                AddStateDeduction(ao_CNN, cEnum.DedAnchor.IA1)
                AddStateDeduction(ao_CNN, cEnum.DedAnchor.IA2)
                AddDpoPostingRule(ao_CNN, cEnum.DpoAnchor.StateWithholding, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.StateWithholding, as_State)
                AddTaxPostingRule(ao_CNN, cEnum.TaxAnchor.AdditionalWithholding, as_State)
                AddTaxPostingRule(ao_CNN, cEnum.TaxAnchor.WithholdingExMedicare, as_State)
            ' ID mirrors IA with ID1 and ID2: 24 calls, in the same positions.
            Case "ID"
                AddDpoPostingRule(ao_CNN, cEnum.DpoAnchor.NetPayroll, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.NetPayroll, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.StateWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.SUIWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.FUTAWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.SUTAWages, as_State)
                AddDedPostingRule(ao_CNN, cEnum.DedAnchor.PreTax, as_State)
                AddDedPostingRule(ao_CNN, cEnum.DedAnchor.PreTaxStateIncomeTax, as_State)
                AddDedPostingRule(ao_CNN, cEnum.DedAnchor.PreTaxFederalIncomeTax, as_State)

                AddDpoPostingRule(ao_CNN, cEnum.DpoAnchor.TheDeposit, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.TheDeposit, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.ID1, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.ID2, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.DepositStateWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.DepositSUIWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.DepositFUTAWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.DepositSUTAWages, as_State)
                AddDedPostingRule(ao_CNN, cEnum.DedAnchor.POST_TAX, as_State)
                AddStateDeduction(ao_CNN, cEnum.DedAnchor.ID1)
                AddStateDeduction(ao_CNN, cEnum.DedAnchor.ID2)
                AddDpoPostingRule(ao_CNN, cEnum.DpoAnchor.StateWithholding, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.StateWithholding, as_State)
                AddTaxPostingRule(ao_CNN, cEnum.TaxAnchor.AdditionalWithholding, as_State)
                AddTaxPostingRule(ao_CNN, cEnum.TaxAnchor.WithholdingExMedicare, as_State)
            ' IL is the plain 20-call AR sequence; IN, the next case, is the same sequence with an
            ' on-call block added.
            Case "IL"
                AddDpoPostingRule(ao_CNN, cEnum.DpoAnchor.NetPayroll, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.NetPayroll, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.StateWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.SUIWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.FUTAWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.SUTAWages, as_State)
                AddDedPostingRule(ao_CNN, cEnum.DedAnchor.PreTax, as_State)
                AddDedPostingRule(ao_CNN, cEnum.DedAnchor.PreTaxStateIncomeTax, as_State)
                AddDedPostingRule(ao_CNN, cEnum.DedAnchor.PreTaxFederalIncomeTax, as_State)

                AddDpoPostingRule(ao_CNN, cEnum.DpoAnchor.TheDeposit, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.TheDeposit, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.DepositStateWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.DepositSUIWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.DepositFUTAWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.DepositSUTAWages, as_State)
                AddDedPostingRule(ao_CNN, cEnum.DedAnchor.POST_TAX, as_State)
                AddDpoPostingRule(ao_CNN, cEnum.DpoAnchor.StateWithholding, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.StateWithholding, as_State)
                AddTaxPostingRule(ao_CNN, cEnum.TaxAnchor.AdditionalWithholding, as_State)
                AddTaxPostingRule(ao_CNN, cEnum.TaxAnchor.WithholdingExMedicare, as_State)
            ' IN is the full shape plus one extra block between POST_TAX and the withholding
            ' block: a NetPayOnCall posting rule, an OnCallState line item and an OnCallState
            ' deduction, so 20 + 3 = 23 calls.
            Case "IN"
                AddDpoPostingRule(ao_CNN, cEnum.DpoAnchor.NetPayroll, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.NetPayroll, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.StateWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.SUIWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.FUTAWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.SUTAWages, as_State)
                AddDedPostingRule(ao_CNN, cEnum.DedAnchor.PreTax, as_State)
                AddDedPostingRule(ao_CNN, cEnum.DedAnchor.PreTaxStateIncomeTax, as_State)
                AddDedPostingRule(ao_CNN, cEnum.DedAnchor.PreTaxFederalIncomeTax, as_State)

                AddDpoPostingRule(ao_CNN, cEnum.DpoAnchor.TheDeposit, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.TheDeposit, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.DepositStateWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.DepositSUIWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.DepositFUTAWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.DepositSUTAWages, as_State)
                AddDedPostingRule(ao_CNN, cEnum.DedAnchor.POST_TAX, as_State)
                ' The posting rule anchor is NetPayOnCall, while the line item and the deduction
                ' use OnCallState, so a search by one name will not find the others.
                AddDpoPostingRule(ao_CNN, cEnum.DpoAnchor.NetPayOnCall, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.OnCallState, as_State)
                AddStateDeduction(ao_CNN, cEnum.DedAnchor.OnCallState)
                AddDpoPostingRule(ao_CNN, cEnum.DpoAnchor.StateWithholding, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.StateWithholding, as_State)
                AddTaxPostingRule(ao_CNN, cEnum.TaxAnchor.AdditionalWithholding, as_State)
                AddTaxPostingRule(ao_CNN, cEnum.TaxAnchor.WithholdingExMedicare, as_State)
            ' KS makes the same 20 calls as AR.
            Case "KS"
                AddDpoPostingRule(ao_CNN, cEnum.DpoAnchor.NetPayroll, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.NetPayroll, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.StateWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.SUIWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.FUTAWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.SUTAWages, as_State)
                AddDedPostingRule(ao_CNN, cEnum.DedAnchor.PreTax, as_State)
                AddDedPostingRule(ao_CNN, cEnum.DedAnchor.PreTaxStateIncomeTax, as_State)
                AddDedPostingRule(ao_CNN, cEnum.DedAnchor.PreTaxFederalIncomeTax, as_State)

                AddDpoPostingRule(ao_CNN, cEnum.DpoAnchor.TheDeposit, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.TheDeposit, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.DepositStateWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.DepositSUIWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.DepositFUTAWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.DepositSUTAWages, as_State)
                AddDedPostingRule(ao_CNN, cEnum.DedAnchor.POST_TAX, as_State)
                AddDpoPostingRule(ao_CNN, cEnum.DpoAnchor.StateWithholding, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.StateWithholding, as_State)
                AddTaxPostingRule(ao_CNN, cEnum.TaxAnchor.AdditionalWithholding, as_State)
                AddTaxPostingRule(ao_CNN, cEnum.TaxAnchor.WithholdingExMedicare, as_State)
            ' KY makes the same 20 calls as AR.
            Case "KY"
                AddDpoPostingRule(ao_CNN, cEnum.DpoAnchor.NetPayroll, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.NetPayroll, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.StateWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.SUIWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.FUTAWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.SUTAWages, as_State)
                AddDedPostingRule(ao_CNN, cEnum.DedAnchor.PreTax, as_State)
                AddDedPostingRule(ao_CNN, cEnum.DedAnchor.PreTaxStateIncomeTax, as_State)
                AddDedPostingRule(ao_CNN, cEnum.DedAnchor.PreTaxFederalIncomeTax, as_State)

                AddDpoPostingRule(ao_CNN, cEnum.DpoAnchor.TheDeposit, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.TheDeposit, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.DepositStateWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.DepositSUIWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.DepositFUTAWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.DepositSUTAWages, as_State)
                AddDedPostingRule(ao_CNN, cEnum.DedAnchor.POST_TAX, as_State)
                AddDpoPostingRule(ao_CNN, cEnum.DpoAnchor.StateWithholding, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.StateWithholding, as_State)
                AddTaxPostingRule(ao_CNN, cEnum.TaxAnchor.AdditionalWithholding, as_State)
                AddTaxPostingRule(ao_CNN, cEnum.TaxAnchor.WithholdingExMedicare, as_State)
            ' LA makes the same 20 calls as AR.
            Case "LA"
                AddDpoPostingRule(ao_CNN, cEnum.DpoAnchor.NetPayroll, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.NetPayroll, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.StateWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.SUIWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.FUTAWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.SUTAWages, as_State)
                AddDedPostingRule(ao_CNN, cEnum.DedAnchor.PreTax, as_State)
                AddDedPostingRule(ao_CNN, cEnum.DedAnchor.PreTaxStateIncomeTax, as_State)
                AddDedPostingRule(ao_CNN, cEnum.DedAnchor.PreTaxFederalIncomeTax, as_State)

                AddDpoPostingRule(ao_CNN, cEnum.DpoAnchor.TheDeposit, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.TheDeposit, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.DepositStateWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.DepositSUIWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.DepositFUTAWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.DepositSUTAWages, as_State)
                AddDedPostingRule(ao_CNN, cEnum.DedAnchor.POST_TAX, as_State)
                AddDpoPostingRule(ao_CNN, cEnum.DpoAnchor.StateWithholding, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.StateWithholding, as_State)
                AddTaxPostingRule(ao_CNN, cEnum.TaxAnchor.AdditionalWithholding, as_State)
                AddTaxPostingRule(ao_CNN, cEnum.TaxAnchor.WithholdingExMedicare, as_State)
            ' MA adds StateAddTax inside the deposit block, as a line item and a deduction. It
            ' also adds a separate HealthCare block of posting rule, line item and deduction
            ' before the withholding block: 9 + 7 + POST_TAX + 1 + 3 + 4 = 25 calls.
            Case "MA"
                AddDpoPostingRule(ao_CNN, cEnum.DpoAnchor.NetPayroll, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.NetPayroll, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.StateWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.SUIWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.FUTAWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.SUTAWages, as_State)
                AddDedPostingRule(ao_CNN, cEnum.DedAnchor.PreTax, as_State)
                AddDedPostingRule(ao_CNN, cEnum.DedAnchor.PreTaxStateIncomeTax, as_State)
                AddDedPostingRule(ao_CNN, cEnum.DedAnchor.PreTaxFederalIncomeTax, as_State)

                AddDpoPostingRule(ao_CNN, cEnum.DpoAnchor.TheDeposit, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.TheDeposit, as_State)
                ' StateAddTax takes the usual slot for a state extra, straight after TheDeposit,
                ' and its deduction follows POST_TAX as usual.
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.StateAddTax, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.DepositStateWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.DepositSUIWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.DepositFUTAWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.DepositSUTAWages, as_State)
                AddDedPostingRule(ao_CNN, cEnum.DedAnchor.POST_TAX, as_State)
                AddStateDeduction(ao_CNN, cEnum.DedAnchor.StateAddTax)
                ' The HealthCare posting rule takes its own line item, like IN's on-call block,
                ' and its deduction comes right after it. All three HealthCare calls stay together
                ' between the StateAddTax deduction and StateWithholding.
                AddDpoPostingRule(ao_CNN, cEnum.DpoAnchor.HealthCare, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.HealthCare, as_State)
                AddStateDeduction(ao_CNN, cEnum.DedAnchor.HealthCare)
                AddDpoPostingRule(ao_CNN, cEnum.DpoAnchor.StateWithholding, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.StateWithholding, as_State)
                AddTaxPostingRule(ao_CNN, cEnum.TaxAnchor.AdditionalWithholding, as_State)
                AddTaxPostingRule(ao_CNN, cEnum.TaxAnchor.WithholdingExMedicare, as_State)
            ' MD makes the same 20 calls as AR.
            Case "MD"
                AddDpoPostingRule(ao_CNN, cEnum.DpoAnchor.NetPayroll, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.NetPayroll, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.StateWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.SUIWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.FUTAWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.SUTAWages, as_State)
                AddDedPostingRule(ao_CNN, cEnum.DedAnchor.PreTax, as_State)
                AddDedPostingRule(ao_CNN, cEnum.DedAnchor.PreTaxStateIncomeTax, as_State)
                AddDedPostingRule(ao_CNN, cEnum.DedAnchor.PreTaxFederalIncomeTax, as_State)

                AddDpoPostingRule(ao_CNN, cEnum.DpoAnchor.TheDeposit, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.TheDeposit, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.DepositStateWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.DepositSUIWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.DepositFUTAWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.DepositSUTAWages, as_State)
                AddDedPostingRule(ao_CNN, cEnum.DedAnchor.POST_TAX, as_State)
                AddDpoPostingRule(ao_CNN, cEnum.DpoAnchor.StateWithholding, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.StateWithholding, as_State)
                AddTaxPostingRule(ao_CNN, cEnum.TaxAnchor.AdditionalWithholding, as_State)
                AddTaxPostingRule(ao_CNN, cEnum.TaxAnchor.WithholdingExMedicare, as_State)
            ' ME follows the AL pattern with MELifeNetOfAdmin as its extra, 22 calls.
            Case "ME"
                AddDpoPostingRule(ao_CNN, cEnum.DpoAnchor.NetPayroll, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.NetPayroll, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.StateWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.SUIWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.FUTAWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.SUTAWages, as_State)
                AddDedPostingRule(ao_CNN, cEnum.DedAnchor.PreTax, as_State)
                AddDedPostingRule(ao_CNN, cEnum.DedAnchor.PreTaxStateIncomeTax, as_State)
                AddDedPostingRule(ao_CNN, cEnum.DedAnchor.PreTaxFederalIncomeTax, as_State)

                AddDpoPostingRule(ao_CNN, cEnum.DpoAnchor.TheDeposit, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.TheDeposit, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.MELifeNetOfAdmin, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.DepositStateWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.DepositSUIWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.DepositFUTAWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.DepositSUTAWages, as_State)
                AddDedPostingRule(ao_CNN, cEnum.DedAnchor.POST_TAX, as_State)
                AddStateDeduction(ao_CNN, cEnum.DedAnchor.MELifeNetOfAdmin)
                AddDpoPostingRule(ao_CNN, cEnum.DpoAnchor.StateWithholding, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.StateWithholding, as_State)
                AddTaxPostingRule(ao_CNN, cEnum.TaxAnchor.AdditionalWithholding, as_State)
                AddTaxPostingRule(ao_CNN, cEnum.TaxAnchor.WithholdingExMedicare, as_State)
            ' MI makes the same 20 calls as AR.
            Case "MI"
                AddDpoPostingRule(ao_CNN, cEnum.DpoAnchor.NetPayroll, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.NetPayroll, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.StateWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.SUIWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.FUTAWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.SUTAWages, as_State)
                AddDedPostingRule(ao_CNN, cEnum.DedAnchor.PreTax, as_State)
                AddDedPostingRule(ao_CNN, cEnum.DedAnchor.PreTaxStateIncomeTax, as_State)
                AddDedPostingRule(ao_CNN, cEnum.DedAnchor.PreTaxFederalIncomeTax, as_State)

                AddDpoPostingRule(ao_CNN, cEnum.DpoAnchor.TheDeposit, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.TheDeposit, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.DepositStateWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.DepositSUIWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.DepositFUTAWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.DepositSUTAWages, as_State)
                AddDedPostingRule(ao_CNN, cEnum.DedAnchor.POST_TAX, as_State)
                AddDpoPostingRule(ao_CNN, cEnum.DpoAnchor.StateWithholding, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.StateWithholding, as_State)
                AddTaxPostingRule(ao_CNN, cEnum.TaxAnchor.AdditionalWithholding, as_State)
                AddTaxPostingRule(ao_CNN, cEnum.TaxAnchor.WithholdingExMedicare, as_State)
            ' MN follows the AL pattern with NetCSP as its extra, 22 calls.
            Case "MN"
                AddDpoPostingRule(ao_CNN, cEnum.DpoAnchor.NetPayroll, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.NetPayroll, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.StateWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.SUIWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.FUTAWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.SUTAWages, as_State)
                AddDedPostingRule(ao_CNN, cEnum.DedAnchor.PreTax, as_State)
                AddDedPostingRule(ao_CNN, cEnum.DedAnchor.PreTaxStateIncomeTax, as_State)
                AddDedPostingRule(ao_CNN, cEnum.DedAnchor.PreTaxFederalIncomeTax, as_State)

                AddDpoPostingRule(ao_CNN, cEnum.DpoAnchor.TheDeposit, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.TheDeposit, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.NetCSP, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.DepositStateWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.DepositSUIWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.DepositFUTAWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.DepositSUTAWages, as_State)
                AddDedPostingRule(ao_CNN, cEnum.DedAnchor.POST_TAX, as_State)
                AddStateDeduction(ao_CNN, cEnum.DedAnchor.NetCSP)
                AddDpoPostingRule(ao_CNN, cEnum.DpoAnchor.StateWithholding, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.StateWithholding, as_State)
                AddTaxPostingRule(ao_CNN, cEnum.TaxAnchor.AdditionalWithholding, as_State)
                AddTaxPostingRule(ao_CNN, cEnum.TaxAnchor.WithholdingExMedicare, as_State)
            ' MO makes the same 20 calls as AR.
            Case "MO"
                AddDpoPostingRule(ao_CNN, cEnum.DpoAnchor.NetPayroll, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.NetPayroll, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.StateWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.SUIWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.FUTAWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.SUTAWages, as_State)
                AddDedPostingRule(ao_CNN, cEnum.DedAnchor.PreTax, as_State)
                AddDedPostingRule(ao_CNN, cEnum.DedAnchor.PreTaxStateIncomeTax, as_State)
                AddDedPostingRule(ao_CNN, cEnum.DedAnchor.PreTaxFederalIncomeTax, as_State)

                AddDpoPostingRule(ao_CNN, cEnum.DpoAnchor.TheDeposit, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.TheDeposit, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.DepositStateWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.DepositSUIWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.DepositFUTAWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.DepositSUTAWages, as_State)
                AddDedPostingRule(ao_CNN, cEnum.DedAnchor.POST_TAX, as_State)
                AddDpoPostingRule(ao_CNN, cEnum.DpoAnchor.StateWithholding, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.StateWithholding, as_State)
                AddTaxPostingRule(ao_CNN, cEnum.TaxAnchor.AdditionalWithholding, as_State)
                AddTaxPostingRule(ao_CNN, cEnum.TaxAnchor.WithholdingExMedicare, as_State)
            ' MS follows the AL pattern with MSTermLife as its extra, 22 calls.
            Case "MS"
                AddDpoPostingRule(ao_CNN, cEnum.DpoAnchor.NetPayroll, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.NetPayroll, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.StateWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.SUIWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.FUTAWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.SUTAWages, as_State)
                AddDedPostingRule(ao_CNN, cEnum.DedAnchor.PreTax, as_State)
                AddDedPostingRule(ao_CNN, cEnum.DedAnchor.PreTaxStateIncomeTax, as_State)
                AddDedPostingRule(ao_CNN, cEnum.DedAnchor.PreTaxFederalIncomeTax, as_State)

                AddDpoPostingRule(ao_CNN, cEnum.DpoAnchor.TheDeposit, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.TheDeposit, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.MSTermLife, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.DepositStateWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.DepositSUIWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.DepositFUTAWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.DepositSUTAWages, as_State)
                AddDedPostingRule(ao_CNN, cEnum.DedAnchor.POST_TAX, as_State)
                AddStateDeduction(ao_CNN, cEnum.DedAnchor.MSTermLife)
                AddDpoPostingRule(ao_CNN, cEnum.DpoAnchor.StateWithholding, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.StateWithholding, as_State)
                AddTaxPostingRule(ao_CNN, cEnum.TaxAnchor.AdditionalWithholding, as_State)
                AddTaxPostingRule(ao_CNN, cEnum.TaxAnchor.WithholdingExMedicare, as_State)
            ' MT is the gross shape with a single extra, MT1, as a line item and a deduction. The
            ' GrossPayroll rule with seven line items, four deduction rules, the MT1 deduction and
            ' four withholding calls make 17.
            Case "MT"
                AddDpoPostingRule(ao_CNN, cEnum.DpoAnchor.GrossPayroll, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.NetPayroll, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.TheDeposit, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.MT1, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.DepositStateWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.DepositSUIWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.DepositFUTAWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.DepositSUTAWages, as_State)
                AddDedPostingRule(ao_CNN, cEnum.DedAnchor.PreTax, as_State)
                AddDedPostingRule(ao_CNN, cEnum.DedAnchor.PreTaxStateIncomeTax, as_State)
                AddDedPostingRule(ao_CNN, cEnum.DedAnchor.PreTaxFederalIncomeTax, as_State)
                ' As in CA, POST_TAX closes the run of four deduction rules, and the MT1 deduction
                ' follows it.
                AddDedPostingRule(ao_CNN, cEnum.DedAnchor.POST_TAX, as_State)
                AddStateDeduction(ao_CNN, cEnum.DedAnchor.MT1)
                AddDpoPostingRule(ao_CNN, cEnum.DpoAnchor.StateWithholding, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.StateWithholding, as_State)
                AddTaxPostingRule(ao_CNN, cEnum.TaxAnchor.AdditionalWithholding, as_State)
                AddTaxPostingRule(ao_CNN, cEnum.TaxAnchor.WithholdingExMedicare, as_State)
            ' NC makes the same 20 calls as AR.
            Case "NC"
                AddDpoPostingRule(ao_CNN, cEnum.DpoAnchor.NetPayroll, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.NetPayroll, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.StateWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.SUIWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.FUTAWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.SUTAWages, as_State)
                AddDedPostingRule(ao_CNN, cEnum.DedAnchor.PreTax, as_State)
                AddDedPostingRule(ao_CNN, cEnum.DedAnchor.PreTaxStateIncomeTax, as_State)
                AddDedPostingRule(ao_CNN, cEnum.DedAnchor.PreTaxFederalIncomeTax, as_State)

                AddDpoPostingRule(ao_CNN, cEnum.DpoAnchor.TheDeposit, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.TheDeposit, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.DepositStateWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.DepositSUIWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.DepositFUTAWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.DepositSUTAWages, as_State)
                AddDedPostingRule(ao_CNN, cEnum.DedAnchor.POST_TAX, as_State)
                AddDpoPostingRule(ao_CNN, cEnum.DpoAnchor.StateWithholding, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.StateWithholding, as_State)
                AddTaxPostingRule(ao_CNN, cEnum.TaxAnchor.AdditionalWithholding, as_State)
                AddTaxPostingRule(ao_CNN, cEnum.TaxAnchor.WithholdingExMedicare, as_State)
            ' ND makes the same 20 calls as AR.
            Case "ND"
                AddDpoPostingRule(ao_CNN, cEnum.DpoAnchor.NetPayroll, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.NetPayroll, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.StateWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.SUIWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.FUTAWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.SUTAWages, as_State)
                AddDedPostingRule(ao_CNN, cEnum.DedAnchor.PreTax, as_State)
                AddDedPostingRule(ao_CNN, cEnum.DedAnchor.PreTaxStateIncomeTax, as_State)
                AddDedPostingRule(ao_CNN, cEnum.DedAnchor.PreTaxFederalIncomeTax, as_State)

                AddDpoPostingRule(ao_CNN, cEnum.DpoAnchor.TheDeposit, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.TheDeposit, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.DepositStateWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.DepositSUIWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.DepositFUTAWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.DepositSUTAWages, as_State)
                AddDedPostingRule(ao_CNN, cEnum.DedAnchor.POST_TAX, as_State)
                AddDpoPostingRule(ao_CNN, cEnum.DpoAnchor.StateWithholding, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.StateWithholding, as_State)
                AddTaxPostingRule(ao_CNN, cEnum.TaxAnchor.AdditionalWithholding, as_State)
                AddTaxPostingRule(ao_CNN, cEnum.TaxAnchor.WithholdingExMedicare, as_State)
            ' NE follows the AL pattern with NE1, 22 calls.
            Case "NE"
                AddDpoPostingRule(ao_CNN, cEnum.DpoAnchor.NetPayroll, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.NetPayroll, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.StateWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.SUIWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.FUTAWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.SUTAWages, as_State)
                AddDedPostingRule(ao_CNN, cEnum.DedAnchor.PreTax, as_State)
                AddDedPostingRule(ao_CNN, cEnum.DedAnchor.PreTaxStateIncomeTax, as_State)
                AddDedPostingRule(ao_CNN, cEnum.DedAnchor.PreTaxFederalIncomeTax, as_State)

                AddDpoPostingRule(ao_CNN, cEnum.DpoAnchor.TheDeposit, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.TheDeposit, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.NE1, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.DepositStateWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.DepositSUIWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.DepositFUTAWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.DepositSUTAWages, as_State)
                AddDedPostingRule(ao_CNN, cEnum.DedAnchor.POST_TAX, as_State)
                AddStateDeduction(ao_CNN, cEnum.DedAnchor.NE1)
                AddDpoPostingRule(ao_CNN, cEnum.DpoAnchor.StateWithholding, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.StateWithholding, as_State)
                AddTaxPostingRule(ao_CNN, cEnum.TaxAnchor.AdditionalWithholding, as_State)
                AddTaxPostingRule(ao_CNN, cEnum.TaxAnchor.WithholdingExMedicare, as_State)
            ' NH is deposit-only, with NH1 as a line item and a deduction, 9 calls. It has no
            ' PreTax rules and no withholding block.
            Case "NH"
                AddDpoPostingRule(ao_CNN, cEnum.DpoAnchor.TheDeposit, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.TheDeposit, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.NH1, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.DepositStateWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.DepositSUIWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.DepositFUTAWages, as_State)
                AddDedPostingRule(ao_CNN, cEnum.DedAnchor.POST_TAX, as_State)
                ' Here and in NV, DepositSUTAWages is added after the POST_TAX deduction rule,
                ' whereas every other deposit block adds it before POST_TAX. The calls are the
                ' same; only their order differs.
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.DepositSUTAWages, as_State)
                AddStateDeduction(ao_CNN, cEnum.DedAnchor.NH1)
            ' NJ is the gross shape with NJ1 as its only extra line item and eight state
            ' deductions. It makes 8 calls for the GrossPayroll rule and its line items, 4
            ' deduction rules, 8 deductions and 4 withholding calls, 24 in all.
            Case "NJ"
                ' NJ's line item list follows CA's layout, with NJ1 where CA has its two
                ' disability items, so the GrossPayroll rule carries seven line items.
                AddDpoPostingRule(ao_CNN, cEnum.DpoAnchor.GrossPayroll, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.NetPayroll, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.TheDeposit, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.NJ1, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.DepositStateWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.DepositSUIWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.DepositFUTAWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.DepositSUTAWages, as_State)
                AddDedPostingRule(ao_CNN, cEnum.DedAnchor.PreTax, as_State)
                AddDedPostingRule(ao_CNN, cEnum.DedAnchor.PreTaxStateIncomeTax, as_State)
                AddDedPostingRule(ao_CNN, cEnum.DedAnchor.PreTaxFederalIncomeTax, as_State)
                AddDedPostingRule(ao_CNN, cEnum.DedAnchor.POST_TAX, as_State)
                ' The NJ deductions are added in the order NJ1, NJ2, NJ3, NJ6, NJ7, NJ4, NJ5, NJ8,
                ' not in numeric order. Keep this order unless the order of the added rows is
                ' known not to matter.
                AddStateDeduction(ao_CNN, cEnum.DedAnchor.NJ1)
                AddStateDeduction(ao_CNN, cEnum.DedAnchor.NJ2)
                AddStateDeduction(ao_CNN, cEnum.DedAnchor.NJ3)
                AddStateDeduction(ao_CNN, cEnum.DedAnchor.NJ6)
                AddStateDeduction(ao_CNN, cEnum.DedAnchor.NJ7)
                AddStateDeduction(ao_CNN, cEnum.DedAnchor.NJ4)
                AddStateDeduction(ao_CNN, cEnum.DedAnchor.NJ5)
                AddStateDeduction(ao_CNN, cEnum.DedAnchor.NJ8)

                AddDpoPostingRule(ao_CNN, cEnum.DpoAnchor.StateWithholding, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.StateWithholding, as_State)
                AddTaxPostingRule(ao_CNN, cEnum.TaxAnchor.AdditionalWithholding, as_State)
                AddTaxPostingRule(ao_CNN, cEnum.TaxAnchor.WithholdingExMedicare, as_State)
            ' NM follows the AL pattern with NM1, 22 calls.
            Case "NM"
                AddDpoPostingRule(ao_CNN, cEnum.DpoAnchor.NetPayroll, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.NetPayroll, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.StateWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.SUIWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.FUTAWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.SUTAWages, as_State)
                AddDedPostingRule(ao_CNN, cEnum.DedAnchor.PreTax, as_State)
                AddDedPostingRule(ao_CNN, cEnum.DedAnchor.PreTaxStateIncomeTax, as_State)
                AddDedPostingRule(ao_CNN, cEnum.DedAnchor.PreTaxFederalIncomeTax, as_State)

                AddDpoPostingRule(ao_CNN, cEnum.DpoAnchor.TheDeposit, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.TheDeposit, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.NM1, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.DepositStateWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.DepositSUIWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.DepositFUTAWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.DepositSUTAWages, as_State)
                AddDedPostingRule(ao_CNN, cEnum.DedAnchor.POST_TAX, as_State)
                AddStateDeduction(ao_CNN, cEnum.DedAnchor.NM1)
                AddDpoPostingRule(ao_CNN, cEnum.DpoAnchor.StateWithholding, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.StateWithholding, as_State)
                AddTaxPostingRule(ao_CNN, cEnum.TaxAnchor.AdditionalWithholding, as_State)
                AddTaxPostingRule(ao_CNN, cEnum.TaxAnchor.WithholdingExMedicare, as_State)
            ' NV matches NH call for call, with NV1 in place of NH1, including the POST_TAX call
            ' placed before DepositSUTAWages.
            Case "NV"
                AddDpoPostingRule(ao_CNN, cEnum.DpoAnchor.TheDeposit, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.TheDeposit, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.NV1, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.DepositStateWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.DepositSUIWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.DepositFUTAWages, as_State)
                AddDedPostingRule(ao_CNN, cEnum.DedAnchor.POST_TAX, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.DepositSUTAWages, as_State)
                AddStateDeduction(ao_CNN, cEnum.DedAnchor.NV1)
            ' NY follows the full shape with NY1 as a deposit line item and seven deductions: 9 +
            ' 7 + POST_TAX + 7 + 4 = 28 calls, the most of any case.
            Case "NY"
                AddDpoPostingRule(ao_CNN, cEnum.DpoAnchor.NetPayroll, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.NetPayroll, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.StateWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.SUIWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.FUTAWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.SUTAWages, as_State)
                AddDedPostingRule(ao_CNN, cEnum.DedAnchor.PreTax, as_State)
                AddDedPostingRule(ao_CNN, cEnum.DedAnchor.PreTaxStateIncomeTax, as_State)
                AddDedPostingRule(ao_CNN, cEnum.DedAnchor.PreTaxFederalIncomeTax, as_State)

                AddDpoPostingRule(ao_CNN, cEnum.DpoAnchor.TheDeposit, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.TheDeposit, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.NY1, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.DepositStateWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.DepositSUIWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.DepositFUTAWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.DepositSUTAWages, as_State)
                AddDedPostingRule(ao_CNN, cEnum.DedAnchor.POST_TAX, as_State)
                ' The deductions run NY1 to NY4 and then NY6 to NY8; only NY1 also has a line item
                ' in the deposit block.
                AddStateDeduction(ao_CNN, cEnum.DedAnchor.NY1)
                AddStateDeduction(ao_CNN, cEnum.DedAnchor.NY2)
                AddStateDeduction(ao_CNN, cEnum.DedAnchor.NY3)
                AddStateDeduction(ao_CNN, cEnum.DedAnchor.NY4)
                AddStateDeduction(ao_CNN, cEnum.DedAnchor.NY6)
                AddStateDeduction(ao_CNN, cEnum.DedAnchor.NY7)
                AddStateDeduction(ao_CNN, cEnum.DedAnchor.NY8)
                AddDpoPostingRule(ao_CNN, cEnum.DpoAnchor.StateWithholding, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.StateWithholding, as_State)
                AddTaxPostingRule(ao_CNN, cEnum.TaxAnchor.AdditionalWithholding, as_State)
                AddTaxPostingRule(ao_CNN, cEnum.TaxAnchor.WithholdingExMedicare, as_State)
            ' OH makes the same 20 calls as AR.
            Case "OH"
                AddDpoPostingRule(ao_CNN, cEnum.DpoAnchor.NetPayroll, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.NetPayroll, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.StateWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.SUIWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.FUTAWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.SUTAWages, as_State)
                AddDedPostingRule(ao_CNN, cEnum.DedAnchor.PreTax, as_State)
                AddDedPostingRule(ao_CNN, cEnum.DedAnchor.PreTaxStateIncomeTax, as_State)
                AddDedPostingRule(ao_CNN, cEnum.DedAnchor.PreTaxFederalIncomeTax, as_State)

                AddDpoPostingRule(ao_CNN, cEnum.DpoAnchor.TheDeposit, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.TheDeposit, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.DepositStateWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.DepositSUIWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.DepositFUTAWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.DepositSUTAWages, as_State)
                AddDedPostingRule(ao_CNN, cEnum.DedAnchor.POST_TAX, as_State)
                AddDpoPostingRule(ao_CNN, cEnum.DpoAnchor.StateWithholding, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.StateWithholding, as_State)
                AddTaxPostingRule(ao_CNN, cEnum.TaxAnchor.AdditionalWithholding, as_State)
                AddTaxPostingRule(ao_CNN, cEnum.TaxAnchor.WithholdingExMedicare, as_State)
            ' OK makes the same 20 calls as AR.
            Case "OK"
                AddDpoPostingRule(ao_CNN, cEnum.DpoAnchor.NetPayroll, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.NetPayroll, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.StateWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.SUIWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.FUTAWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.SUTAWages, as_State)
                AddDedPostingRule(ao_CNN, cEnum.DedAnchor.PreTax, as_State)
                AddDedPostingRule(ao_CNN, cEnum.DedAnchor.PreTaxStateIncomeTax, as_State)
                AddDedPostingRule(ao_CNN, cEnum.DedAnchor.PreTaxFederalIncomeTax, as_State)

                AddDpoPostingRule(ao_CNN, cEnum.DpoAnchor.TheDeposit, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.TheDeposit, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.DepositStateWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.DepositSUIWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.DepositFUTAWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.DepositSUTAWages, as_State)
                AddDedPostingRule(ao_CNN, cEnum.DedAnchor.POST_TAX, as_State)
                AddDpoPostingRule(ao_CNN, cEnum.DpoAnchor.StateWithholding, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.StateWithholding, as_State)
                AddTaxPostingRule(ao_CNN, cEnum.TaxAnchor.AdditionalWithholding, as_State)
                AddTaxPostingRule(ao_CNN, cEnum.TaxAnchor.WithholdingExMedicare, as_State)
            ' OR is the gross shape with three extra line items (OR1 to OR3), five deductions (OR1
            ' to OR5) and an OR_KICKER block before withholding: 10 + 4 + 5 + 3 + 4 = 26 calls.
            Case "OR"
                AddDpoPostingRule(ao_CNN, cEnum.DpoAnchor.GrossPayroll, as_State)
                ' OR's GrossPayroll rule carries nine line items, the most of the gross cases:
                ' NetPayroll, TheDeposit, OR1 to OR3 and the four Deposit...Wages items.
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.NetPayroll, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.TheDeposit, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.OR1, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.OR2, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.OR3, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.DepositStateWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.DepositSUIWages, as_State)
                ' OR adds DepositSUTAWages before DepositFUTAWages, the reverse of the order in
                ' every other case; only the order differs.
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.DepositSUTAWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.DepositFUTAWages, as_State)
                AddDedPostingRule(ao_CNN, cEnum.DedAnchor.PreTax, as_State)
                AddDedPostingRule(ao_CNN, cEnum.DedAnchor.PreTaxStateIncomeTax, as_State)
                AddDedPostingRule(ao_CNN, cEnum.DedAnchor.PreTaxFederalIncomeTax, as_State)
                AddDedPostingRule(ao_CNN, cEnum.DedAnchor.POST_TAX, as_State)
                ' OR1 to OR3 also have line items above; OR4 and OR5 are added as deductions only.
                AddStateDeduction(ao_CNN, cEnum.DedAnchor.OR1)
                AddStateDeduction(ao_CNN, cEnum.DedAnchor.OR2)
                AddStateDeduction(ao_CNN, cEnum.DedAnchor.OR3)
                AddStateDeduction(ao_CNN, cEnum.DedAnchor.OR4)
                AddStateDeduction(ao_CNN, cEnum.DedAnchor.OR5)

                ' The OR_KICKER block uses the same anchor name in DpoAnchor, DpoLineAnchor and
                ' DedAnchor. Like IN's on-call block, it sits between the state deductions and the
                ' withholding block.
                AddDpoPostingRule(ao_CNN, cEnum.DpoAnchor.OR_KICKER, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.OR_KICKER, as_State)
                AddStateDeduction(ao_CNN, cEnum.DedAnchor.OR_KICKER)

                AddDpoPostingRule(ao_CNN, cEnum.DpoAnchor.StateWithholding, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.StateWithholding, as_State)
                AddTaxPostingRule(ao_CNN, cEnum.TaxAnchor.AdditionalWithholding, as_State)
                AddTaxPostingRule(ao_CNN, cEnum.TaxAnchor.WithholdingExMedicare, as_State)
            ' PA is the plain full shape plus one state deduction, PA1, which has no matching line
            ' item in the deposit block: 20 + 1 = 21 calls.
            Case "PA"
                AddDpoPostingRule(ao_CNN, cEnum.DpoAnchor.NetPayroll, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.NetPayroll, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.StateWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.SUIWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.FUTAWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.SUTAWages, as_State)
                AddDedPostingRule(ao_CNN, cEnum.DedAnchor.PreTax, as_State)
                AddDedPostingRule(ao_CNN, cEnum.DedAnchor.PreTaxStateIncomeTax, as_State)
                AddDedPostingRule(ao_CNN, cEnum.DedAnchor.PreTaxFederalIncomeTax, as_State)

                AddDpoPostingRule(ao_CNN, cEnum.DpoAnchor.TheDeposit, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.TheDeposit, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.DepositStateWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.DepositSUIWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.DepositFUTAWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.DepositSUTAWages, as_State)
                AddDedPostingRule(ao_CNN, cEnum.DedAnchor.POST_TAX, as_State)
                AddStateDeduction(ao_CNN, cEnum.DedAnchor.PA1)
                AddDpoPostingRule(ao_CNN, cEnum.DpoAnchor.StateWithholding, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.StateWithholding, as_State)
                AddTaxPostingRule(ao_CNN, cEnum.TaxAnchor.AdditionalWithholding, as_State)
                AddTaxPostingRule(ao_CNN, cEnum.TaxAnchor.WithholdingExMedicare, as_State)
            ' PR is the full shape with a PR2 deposit line item, a PR3 deduction, and an extra
            ' PRPayroll block carrying a PR1 line item and PR1 and PR2 deductions. That gives 9 +
            ' 7 + 1 + 1 + 4 + 4 = 26 calls.
            Case "PR"
                AddDpoPostingRule(ao_CNN, cEnum.DpoAnchor.NetPayroll, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.NetPayroll, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.StateWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.SUIWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.FUTAWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.SUTAWages, as_State)
                AddDedPostingRule(ao_CNN, cEnum.DedAnchor.PreTax, as_State)
                AddDedPostingRule(ao_CNN, cEnum.DedAnchor.PreTaxStateIncomeTax, as_State)
                AddDedPostingRule(ao_CNN, cEnum.DedAnchor.PreTaxFederalIncomeTax, as_State)

                AddDpoPostingRule(ao_CNN, cEnum.DpoAnchor.TheDeposit, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.TheDeposit, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.PR2, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.DepositStateWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.DepositSUIWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.DepositFUTAWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.DepositSUTAWages, as_State)
                AddDedPostingRule(ao_CNN, cEnum.DedAnchor.POST_TAX, as_State)
                ' The numbers on the PR anchors do not pair up by position. The deposit block
                ' holds the PR2 line item, but the deduction added after POST_TAX is PR3, and PR2
                ' appears as a deduction only under PRPayroll.
                AddStateDeduction(ao_CNN, cEnum.DedAnchor.PR3)
                ' PRPayroll takes one line item, PR1, and is followed by two deductions, PR1 and
                ' PR2, all before the withholding block.
                AddDpoPostingRule(ao_CNN, cEnum.DpoAnchor.PRPayroll, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.PR1, as_State)
                AddStateDeduction(ao_CNN, cEnum.DedAnchor.PR1)
                AddStateDeduction(ao_CNN, cEnum.DedAnchor.PR2)
                AddDpoPostingRule(ao_CNN, cEnum.DpoAnchor.StateWithholding, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.StateWithholding, as_State)
                AddTaxPostingRule(ao_CNN, cEnum.TaxAnchor.AdditionalWithholding, as_State)
                AddTaxPostingRule(ao_CNN, cEnum.TaxAnchor.WithholdingExMedicare, as_State)
            ' RI has two extra deposit line items, RI1 and RI2, and two deductions added in the
            ' order RI3 then RI1: 9 + 8 + 1 + 2 + 4 = 24 calls.
            Case "RI"
                AddDpoPostingRule(ao_CNN, cEnum.DpoAnchor.NetPayroll, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.NetPayroll, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.StateWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.SUIWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.FUTAWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.SUTAWages, as_State)
                AddDedPostingRule(ao_CNN, cEnum.DedAnchor.PreTax, as_State)
                AddDedPostingRule(ao_CNN, cEnum.DedAnchor.PreTaxStateIncomeTax, as_State)
                AddDedPostingRule(ao_CNN, cEnum.DedAnchor.PreTaxFederalIncomeTax, as_State)

                AddDpoPostingRule(ao_CNN, cEnum.DpoAnchor.TheDeposit, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.TheDeposit, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.RI1, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.RI2, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.DepositStateWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.DepositSUIWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.DepositFUTAWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.DepositSUTAWages, as_State)
                AddDedPostingRule(ao_CNN, cEnum.DedAnchor.POST_TAX, as_State)
                ' RI3 is added before RI1 and has no line item of its name, while RI2 is a line
                ' item with no deduction of its name.
                AddStateDeduction(ao_CNN, cEnum.DedAnchor.RI3)
                AddStateDeduction(ao_CNN, cEnum.DedAnchor.RI1)
                AddDpoPostingRule(ao_CNN, cEnum.DpoAnchor.StateWithholding, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.StateWithholding, as_State)
                AddTaxPostingRule(ao_CNN, cEnum.TaxAnchor.AdditionalWithholding, as_State)
                AddTaxPostingRule(ao_CNN, cEnum.TaxAnchor.WithholdingExMedicare, as_State)
            ' SC follows the AL pattern with SC1, 22 calls.
            Case "SC"
                AddDpoPostingRule(ao_CNN, cEnum.DpoAnchor.NetPayroll, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.NetPayroll, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.StateWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.SUIWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.FUTAWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.SUTAWages, as_State)
                AddDedPostingRule(ao_CNN, cEnum.DedAnchor.PreTax, as_State)
                AddDedPostingRule(ao_CNN, cEnum.DedAnchor.PreTaxStateIncomeTax, as_State)
                AddDedPostingRule(ao_CNN, cEnum.DedAnchor.PreTaxFederalIncomeTax, as_State)

                AddDpoPostingRule(ao_CNN, cEnum.DpoAnchor.TheDeposit, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.TheDeposit, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.SC1, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.DepositStateWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.DepositSUIWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.DepositFUTAWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.DepositSUTAWages, as_State)
                AddDedPostingRule(ao_CNN, cEnum.DedAnchor.POST_TAX, as_State)
                AddStateDeduction(ao_CNN, cEnum.DedAnchor.SC1)
                AddDpoPostingRule(ao_CNN, cEnum.DpoAnchor.StateWithholding, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.StateWithholding, as_State)
                AddTaxPostingRule(ao_CNN, cEnum.TaxAnchor.AdditionalWithholding, as_State)
                AddTaxPostingRule(ao_CNN, cEnum.TaxAnchor.WithholdingExMedicare, as_State)
            ' SD is deposit-only, with SD1 as line item and deduction, 9 calls. As in most cases,
            ' DepositSUTAWages comes before POST_TAX.
            Case "SD"
                AddDpoPostingRule(ao_CNN, cEnum.DpoAnchor.TheDeposit, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.TheDeposit, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.SD1, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.DepositStateWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.DepositSUIWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.DepositFUTAWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.DepositSUTAWages, as_State)
                AddDedPostingRule(ao_CNN, cEnum.DedAnchor.POST_TAX, as_State)
                AddStateDeduction(ao_CNN, cEnum.DedAnchor.SD1)
            ' TN matches SD with TN1, 9 calls.
            Case "TN"
                AddDpoPostingRule(ao_CNN, cEnum.DpoAnchor.TheDeposit, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.TheDeposit, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.TN1, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.DepositStateWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.DepositSUIWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.DepositFUTAWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.DepositSUTAWages, as_State)
                AddDedPostingRule(ao_CNN, cEnum.DedAnchor.POST_TAX, as_State)
                AddStateDeduction(ao_CNN, cEnum.DedAnchor.TN1)
            ' TX is deposit-only with two extras, TX1 and TX2, each as a line item and a
            ' deduction. The 8 deposit-block calls, POST_TAX and 2 deductions make 11.
            Case "TX"
                AddDpoPostingRule(ao_CNN, cEnum.DpoAnchor.TheDeposit, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.TheDeposit, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.TX1, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.TX2, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.DepositStateWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.DepositSUIWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.DepositFUTAWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.DepositSUTAWages, as_State)
                AddDedPostingRule(ao_CNN, cEnum.DedAnchor.POST_TAX, as_State)
                AddStateDeduction(ao_CNN, cEnum.DedAnchor.TX1)
                AddStateDeduction(ao_CNN, cEnum.DedAnchor.TX2)
            ' UT makes the same 20 calls as AR.
            Case "UT"
                AddDpoPostingRule(ao_CNN, cEnum.DpoAnchor.NetPayroll, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.NetPayroll, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.StateWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.SUIWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.FUTAWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.SUTAWages, as_State)
                AddDedPostingRule(ao_CNN, cEnum.DedAnchor.PreTax, as_State)
                AddDedPostingRule(ao_CNN, cEnum.DedAnchor.PreTaxStateIncomeTax, as_State)
                AddDedPostingRule(ao_CNN, cEnum.DedAnchor.PreTaxFederalIncomeTax, as_State)

                AddDpoPostingRule(ao_CNN, cEnum.DpoAnchor.TheDeposit, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.TheDeposit, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.DepositStateWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.DepositSUIWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.DepositFUTAWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.DepositSUTAWages, as_State)
                AddDedPostingRule(ao_CNN, cEnum.DedAnchor.POST_TAX, as_State)
                AddDpoPostingRule(ao_CNN, cEnum.DpoAnchor.StateWithholding, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.StateWithholding, as_State)
                AddTaxPostingRule(ao_CNN, cEnum.TaxAnchor.AdditionalWithholding, as_State)
                AddTaxPostingRule(ao_CNN, cEnum.TaxAnchor.WithholdingExMedicare, as_State)
            ' VA makes the same 20 calls as AR.
            Case "VA"
                AddDpoPostingRule(ao_CNN, cEnum.DpoAnchor.NetPayroll, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.NetPayroll, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.StateWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.SUIWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.FUTAWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.SUTAWages, as_State)
                AddDedPostingRule(ao_CNN, cEnum.DedAnchor.PreTax, as_State)
                AddDedPostingRule(ao_CNN, cEnum.DedAnchor.PreTaxStateIncomeTax, as_State)
                AddDedPostingRule(ao_CNN, cEnum.DedAnchor.PreTaxFederalIncomeTax, as_State)

                AddDpoPostingRule(ao_CNN, cEnum.DpoAnchor.TheDeposit, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.TheDeposit, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.DepositStateWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.DepositSUIWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.DepositFUTAWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.DepositSUTAWages, as_State)
                AddDedPostingRule(ao_CNN, cEnum.DedAnchor.POST_TAX, as_State)
                AddDpoPostingRule(ao_CNN, cEnum.DpoAnchor.StateWithholding, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.StateWithholding, as_State)
                AddTaxPostingRule(ao_CNN, cEnum.TaxAnchor.AdditionalWithholding, as_State)
                AddTaxPostingRule(ao_CNN, cEnum.TaxAnchor.WithholdingExMedicare, as_State)
            ' VI repeats FL's seven calls exactly: the deposit block with no state items, then
            ' POST_TAX.
            Case "VI"
                AddDpoPostingRule(ao_CNN, cEnum.DpoAnchor.TheDeposit, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.TheDeposit, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.DepositStateWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.DepositSUIWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.DepositFUTAWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.DepositSUTAWages, as_State)
                AddDedPostingRule(ao_CNN, cEnum.DedAnchor.POST_TAX, as_State)
            ' VT makes the same 20 calls as AR.
            Case "VT"
                AddDpoPostingRule(ao_CNN, cEnum.DpoAnchor.NetPayroll, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.NetPayroll, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.StateWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.SUIWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.FUTAWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.SUTAWages, as_State)
                AddDedPostingRule(ao_CNN, cEnum.DedAnchor.PreTax, as_State)
                AddDedPostingRule(ao_CNN, cEnum.DedAnchor.PreTaxStateIncomeTax, as_State)
                AddDedPostingRule(ao_CNN, cEnum.DedAnchor.PreTaxFederalIncomeTax, as_State)

                AddDpoPostingRule(ao_CNN, cEnum.DpoAnchor.TheDeposit, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.TheDeposit, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.DepositStateWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.DepositSUIWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.DepositFUTAWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.DepositSUTAWages, as_State)
                AddDedPostingRule(ao_CNN, cEnum.DedAnchor.POST_TAX, as_State)
                AddDpoPostingRule(ao_CNN, cEnum.DpoAnchor.StateWithholding, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.StateWithholding, as_State)
                AddTaxPostingRule(ao_CNN, cEnum.TaxAnchor.AdditionalWithholding, as_State)
                AddTaxPostingRule(ao_CNN, cEnum.TaxAnchor.WithholdingExMedicare, as_State)
            ' WA starts with a deposit-only block carrying the WA2 line item and the WA4
            ' deduction, then adds a second block under an OARL posting rule. It has no NetPayroll
            ' block, no PreTax rules and no withholding block; in total 9 + 8 = 17 calls.
            Case "WA"
                AddDpoPostingRule(ao_CNN, cEnum.DpoAnchor.TheDeposit, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.TheDeposit, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.WA2, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.DepositStateWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.DepositSUIWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.DepositFUTAWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.DepositSUTAWages, as_State)
                ' The WA deposit block, too, adds POST_TAX before any deduction, keeping the rule
                ' that state deductions follow POST_TAX.
                AddDedPostingRule(ao_CNN, cEnum.DedAnchor.POST_TAX, as_State)
                AddStateDeduction(ao_CNN, cEnum.DedAnchor.WA4)

                ' The OARL block takes the WA1 line item and the four non-deposit wage items
                ' StateWages, SUIWages, FUTAWages and SUTAWages, which full-shape cases attach to
                ' NetPayroll. The WA1 and WA2 deductions follow, still after the POST_TAX rule
                ' added above.
                AddDpoPostingRule(ao_CNN, cEnum.DpoAnchor.OARL, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.WA1, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.StateWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.SUIWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.FUTAWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.SUTAWages, as_State)
                AddStateDeduction(ao_CNN, cEnum.DedAnchor.WA1)
                AddStateDeduction(ao_CNN, cEnum.DedAnchor.WA2)
            ' WI makes the same 20 calls as AR.
            Case "WI"
                AddDpoPostingRule(ao_CNN, cEnum.DpoAnchor.NetPayroll, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.NetPayroll, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.StateWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.SUIWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.FUTAWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.SUTAWages, as_State)
                AddDedPostingRule(ao_CNN, cEnum.DedAnchor.PreTax, as_State)
                AddDedPostingRule(ao_CNN, cEnum.DedAnchor.PreTaxStateIncomeTax, as_State)
                AddDedPostingRule(ao_CNN, cEnum.DedAnchor.PreTaxFederalIncomeTax, as_State)

                AddDpoPostingRule(ao_CNN, cEnum.DpoAnchor.TheDeposit, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.TheDeposit, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.DepositStateWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.DepositSUIWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.DepositFUTAWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.DepositSUTAWages, as_State)
                AddDedPostingRule(ao_CNN, cEnum.DedAnchor.POST_TAX, as_State)
                AddDpoPostingRule(ao_CNN, cEnum.DpoAnchor.StateWithholding, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.StateWithholding, as_State)
                AddTaxPostingRule(ao_CNN, cEnum.TaxAnchor.AdditionalWithholding, as_State)
                AddTaxPostingRule(ao_CNN, cEnum.TaxAnchor.WithholdingExMedicare, as_State)
            ' WV makes the same 20 calls as AR.
            Case "WV"
                AddDpoPostingRule(ao_CNN, cEnum.DpoAnchor.NetPayroll, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.NetPayroll, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.StateWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.SUIWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.FUTAWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.SUTAWages, as_State)
                AddDedPostingRule(ao_CNN, cEnum.DedAnchor.PreTax, as_State)
                AddDedPostingRule(ao_CNN, cEnum.DedAnchor.PreTaxStateIncomeTax, as_State)
                AddDedPostingRule(ao_CNN, cEnum.DedAnchor.PreTaxFederalIncomeTax, as_State)

                AddDpoPostingRule(ao_CNN, cEnum.DpoAnchor.TheDeposit, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.TheDeposit, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.DepositStateWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.DepositSUIWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.DepositFUTAWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.DepositSUTAWages, as_State)
                AddDedPostingRule(ao_CNN, cEnum.DedAnchor.POST_TAX, as_State)
                AddDpoPostingRule(ao_CNN, cEnum.DpoAnchor.StateWithholding, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.StateWithholding, as_State)
                AddTaxPostingRule(ao_CNN, cEnum.TaxAnchor.AdditionalWithholding, as_State)
                AddTaxPostingRule(ao_CNN, cEnum.TaxAnchor.WithholdingExMedicare, as_State)
            ' WY matches SD and TN with WY1, 9 calls.
            Case "WY"
                AddDpoPostingRule(ao_CNN, cEnum.DpoAnchor.TheDeposit, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.TheDeposit, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.WY1, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.DepositStateWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.DepositSUIWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.DepositFUTAWages, as_State)
                AddDpoLineItem(ao_CNN, cEnum.DpoLineAnchor.DepositSUTAWages, as_State)
                AddDedPostingRule(ao_CNN, cEnum.DedAnchor.POST_TAX, as_State)
                AddStateDeduction(ao_CNN, cEnum.DedAnchor.WY1)
        End Select

        ' li_FederalID is an Integer used as the If condition, which VB converts to Boolean, so
        ' any nonzero value (negatives included) runs the block and 0 skips it. The block passes
        ' the one ID with ten RpIdentifier values, among them all four used by the liability block
        ' and ExpenseAccount from the expense block. With all three IDs nonzero, 10 + 4 + 4 = 18
        ' posRp calls are made, and the shared identifiers are passed first with li_FederalID and
        ' then with the other ID.
        If li_FederalID Then
            posRp(ao_CNN, RpIdentifier.IncomeTax, li_FederalID)
            posRp(ao_CNN, RpIdentifier.DedPayMethod, li_FederalID)
            posRp(ao_CNN, RpIdentifier.DpoPayMethod, li_FederalID)
            posRp(ao_CNN, RpIdentifier.TaxPayMethod, li_FederalID)
            posRp(ao_CNN, RpIdentifier.ExpenseAccount, li_FederalID)
            posRp(ao_CNN, RpIdentifier.CheckBook, li_FederalID)
            posRp(ao_CNN, RpIdentifier.LiabilityAccount, li_FederalID)
            posRp(ao_CNN, RpIdentifier.DelinTaxPayable, li_FederalID)
            posRp(ao_CNN, RpIdentifier.CurrentTaxPayable, li_FederalID)
            posRp(ao_CNN, RpIdentifier.IQTaxPayable, li_FederalID)
        End If
        ' Runs on a nonzero li_LiabilityID and comes after the federal block. When both blocks
        ' run, the liability ID is the later of the two calls for LiabilityAccount,
        ' DelinTaxPayable, CurrentTaxPayable and IQTaxPayable.
        If li_LiabilityID Then
            posRp(ao_CNN, RpIdentifier.LiabilityAccount, li_LiabilityID)
            posRp(ao_CNN, RpIdentifier.DelinTaxPayable, li_LiabilityID)
            posRp(ao_CNN, RpIdentifier.CurrentTaxPayable, li_LiabilityID)
            posRp(ao_CNN, RpIdentifier.IQTaxPayable, li_LiabilityID)
        End If
        ' Runs on a nonzero li_ExpenseID and comes last. With li_FederalID also nonzero,
        ' ExpenseAccount is passed with the federal ID first and the expense ID second.
        If li_ExpenseID Then
            posRp(ao_CNN, RpIdentifier.ExpenseBudget, li_ExpenseID)
            posRp(ao_CNN, RpIdentifier.ExpenseAccount, li_ExpenseID)
            posRp(ao_CNN, RpIdentifier.InterestExpense, li_FederalID)
            posRp(ao_CNN, RpIdentifier.PenaltyExpense, li_FederalID)
        End If

        ' Lowers the cursor raised at the start, once the Select and all three ID blocks are done.
        Cursor.Current = Cursors.Default
    End Sub
#End Region

End Class
