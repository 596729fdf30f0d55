' Adds one preset row to the aCoDpo table through an OLE DB connection. Every column is filled
' from a fixed template chosen by the anchor argument and, for state-bound anchors, by a state
' code. The shared method reads the table into a DataTable, builds the new row in memory, and lets
' a command builder generate the INSERT that Update sends back. Besides the literal templates, it
' takes two values from cGen: the IdCkAct value from FindCkAct, and the state ordering from
' StatePosition, which becomes ListPosition. Errors anywhere in the sequence are caught inside the
' method, so callers get no exception and no return value.
Option Strict Off
Option Explicit On

Imports RenbeTix.Support
Imports System.Data.OleDb

Partial Public Class cDbCompany

#Region "Build"

    ''' <summary>
    ''' Builds and inserts exactly one aCoDpo row per call. t selects the template, and s is read
    ''' only by the anchors whose Title, TaxState or ListPosition include it; the None, Form941Tax,
    ''' FutaTax, Form945Tax and Form1099TaxForeign templates ignore s. Nothing here checks for an
    ''' existing row with the same anchor and state, so duplicates are stopped only by the table's
    ''' own constraints. db is passed ByRef but never reassigned.
    ''' </summary>
    Private Shared Sub pPopulateDpos(ByRef db As OleDbConnection, ByVal t As cEnum.DpoAnchor, ByVal s As String)
        ' Every failure lands in the empty Catch, so the method returns normally and the caller
        ' cannot tell whether a row was written. This covers a failed Fill, a FindCkAct error, a
        ' column name missing from the table, or a rejected INSERT.
        Try
            Dim dAd As New OleDbDataAdapter
            ' SELECT * gives the DataTable every column the templates assign, and the command
            ' builder derives its INSERT from the same schema. Assigning a column name that the
            ' table lacks makes the DataRow indexer throw ArgumentException.
            dAd.SelectCommand = New OleDbCommand("SELECT * FROM aCoDpo", db)
            ' The builder attaches to the adapter and produces the InsertCommand when Update needs
            ' it. Without it, Update would have no command for an Added row and would throw.
            Dim dCb As New OleDbCommandBuilder(dAd)
            Dim dt As New DataTable
            ' Fill loads every existing row as well as the schema, and those rows stay Unchanged,
            ' so only the row added below reaches the database. If db is closed, Fill opens it and
            ' closes it again afterwards.
            dAd.Fill(dt)

            Dim dr As DataRow
            ' NewRow returns a detached row holding the table's column defaults. It is not part of
            ' dt until Rows.Add, so an exception during the assignments leaves dt unchanged.
            dr = dt.NewRow

            ' Every Case assigns the same set of columns. The templates differ only in IdCkAct,
            ' RecordType, Title, ListPosition, Anchor, TaxDed, ProgramMode, TaxState and
            ' DDTransactionCode. An anchor with no Case here leaves every column at its default,
            ' yet the row is still added and an Update is still attempted.
            Select Case t
                Case cEnum.DpoAnchor.None
                    ' The placeholder row uses a literal IdCkAct of 1 instead of a FindCkAct
                    ' lookup, so building it runs no query beyond the Fill.
                    dr("IdCkAct") = 1
                    dr("Status") = cEnum.Status.Active
                    dr("SId") = 0
                    ' RecordType Preset, together with TaxDed.Unused and ProgramMode.None below,
                    ' sets this row apart from the FactoryGenerated tax rows. ListPosition 0 is
                    ' the lowest value of any template here.
                    dr("RecordType") = cEnum.RecordType.Preset
                    dr("Title") = "<None>"
                    dr("ListPosition") = 0
                    dr("Anchor") = cEnum.DpoAnchor.None
                    dr("SAnchor") = 0
                    dr("TaxDed") = cEnum.TaxDed.Unused
                    dr("ProgramMode") = cEnum.ProgramMode.None
                    ' "**" is used by every template that is not built from s. The state-bound
                    ' templates store s in TaxState instead.
                    dr("TaxState") = "**"
                    dr("Payee") = ""
                    dr("Street1") = ""
                    dr("Street2") = ""
                    dr("City") = ""
                    dr("State") = ""
                    dr("PostalCode") = ""
                    ' CBool(0) is False. Every template sets IncludeCountry, DDIsActive and
                    ' DDUseAddenda this way, so each generated row starts with all three flags
                    ' off.
                    dr("IncludeCountry") = CBool(0)
                    dr("Country") = ""
                    dr("EmailAddress") = ""
                    dr("CheckMemoOption") = 0
                    dr("CheckMemo") = ""
                    dr("CheckMemoUI") = ""
                    dr("CheckMemoWH") = ""
                    dr("DDBankACH") = ""
                    dr("DDAccount") = ""
                    ' DDTransactionCode is 0 only in this template. Every other template uses
                    ' DDTransactionCode.FederalTaxPayment, including the state and county ones.
                    dr("DDTransactionCode") = 0
                    dr("DDIdNumber") = ""
                    dr("DDIsActive") = CBool(0)
                    dr("DDUseAddenda") = CBool(0)
                    dr("DDRelatedInfo") = ""
                    dr("MsgOption") = 0
                    dr("MsgFile") = ""

                Case cEnum.DpoAnchor.Form941Tax
                    ' FindCkAct runs against the same connection before the row is added. Its
                    ' result is the IdCkAct for every FactoryGenerated template.
                    dr("IdCkAct") = cGen.FindCkAct(db)
                    dr("Status") = cEnum.Status.Active
                    dr("SId") = 0
                    dr("RecordType") = cEnum.RecordType.FactoryGenerated
                    dr("Title") = "Form 941 Taxes"
                    ' Federal rows take fixed ListPosition values: 941 = 1, FUTA = 2, 945 = 3, and
                    ' both 1099 templates = 4. When StatePosition(s) is at least 1, these sit
                    ' below every state-derived value, whose smallest is then 13.
                    dr("ListPosition") = 1
                    dr("Anchor") = cEnum.DpoAnchor.Form941Tax
                    dr("SAnchor") = 0
                    dr("TaxDed") = cEnum.TaxDed.Tax
                    dr("ProgramMode") = cEnum.ProgramMode.Basic
                    dr("TaxState") = "**"
                    dr("Payee") = ""
                    dr("Street1") = ""
                    dr("Street2") = ""
                    dr("City") = ""
                    dr("State") = ""
                    dr("PostalCode") = ""
                    dr("IncludeCountry") = CBool(0)
                    dr("Country") = ""
                    dr("EmailAddress") = ""
                    dr("CheckMemoOption") = 0
                    dr("CheckMemo") = ""
                    dr("CheckMemoUI") = ""
                    dr("CheckMemoWH") = ""
                    dr("DDBankACH") = ""
                    dr("DDAccount") = ""
                    dr("DDTransactionCode") = cEnum.DDTransactionCode.FederalTaxPayment
                    dr("DDIdNumber") = ""
                    dr("DDIsActive") = CBool(0)
                    dr("DDUseAddenda") = CBool(0)
                    dr("DDRelatedInfo") = ""
                    dr("MsgOption") = 0
                    dr("MsgFile") = ""

                ' FUTA repeats the 941 template except for Title, ListPosition 2 and Anchor.
                Case cEnum.DpoAnchor.FutaTax
                    dr("IdCkAct") = cGen.FindCkAct(db)
                    dr("Status") = cEnum.Status.Active
                    dr("SId") = 0
                    dr("RecordType") = cEnum.RecordType.FactoryGenerated
                    dr("Title") = "FUTA Tax"
                    dr("ListPosition") = 2
                    dr("Anchor") = cEnum.DpoAnchor.FutaTax
                    dr("SAnchor") = 0
                    dr("TaxDed") = cEnum.TaxDed.Tax
                    dr("ProgramMode") = cEnum.ProgramMode.Basic
                    dr("TaxState") = "**"
                    dr("Payee") = ""
                    dr("Street1") = ""
                    dr("Street2") = ""
                    dr("City") = ""
                    dr("State") = ""
                    dr("PostalCode") = ""
                    dr("IncludeCountry") = CBool(0)
                    dr("Country") = ""
                    dr("EmailAddress") = ""
                    dr("CheckMemoOption") = 0
                    dr("CheckMemo") = ""
                    dr("CheckMemoUI") = ""
                    dr("CheckMemoWH") = ""
                    dr("DDBankACH") = ""
                    dr("DDAccount") = ""
                    dr("DDTransactionCode") = cEnum.DDTransactionCode.FederalTaxPayment
                    dr("DDIdNumber") = ""
                    dr("DDIsActive") = CBool(0)
                    dr("DDUseAddenda") = CBool(0)
                    dr("DDRelatedInfo") = ""
                    dr("MsgOption") = 0
                    dr("MsgFile") = ""

                ' Unemployment is one of three per-state templates whose ListPosition is
                ' StatePosition(s) * 10 plus a small offset. This keeps one state's rows in a band
                ' of ten.
                Case cEnum.DpoAnchor.UnemploymentTax
                    dr("IdCkAct") = cGen.FindCkAct(db)
                    dr("Status") = cEnum.Status.Active
                    dr("SId") = 0
                    dr("RecordType") = cEnum.RecordType.FactoryGenerated
                    ' Only the exact code "RI" gets different wording. s = "RI" yields "RI
                    ' Employment Security Tax", while s = "OR" yields "OR Unemployment Tax".
                    Select Case s
                        Case "RI"
                            dr("Title") = s & " Employment Security Tax"
                        Case Else
                            dr("Title") = s & " Unemployment Tax"
                    End Select
                    ' Within a state's band the offsets are StateTax +3, StateIncomeTax +4 and
                    ' UnemploymentTax +5. If StatePosition(s) returns 7, these rows get 73, 74 and
                    ' 75.
                    dr("ListPosition") = cGen.StatePosition(s) * 10 + 5
                    dr("Anchor") = cEnum.DpoAnchor.UnemploymentTax
                    dr("SAnchor") = 0
                    dr("TaxDed") = cEnum.TaxDed.Tax
                    dr("ProgramMode") = cEnum.ProgramMode.Basic
                    ' TaxState stores s unchanged, the same code that appears in the title and is
                    ' passed to StatePosition.
                    dr("TaxState") = s
                    dr("Payee") = ""
                    dr("Street1") = ""
                    dr("Street2") = ""
                    dr("City") = ""
                    dr("State") = ""
                    dr("PostalCode") = ""
                    dr("IncludeCountry") = CBool(0)
                    dr("Country") = ""
                    dr("EmailAddress") = ""
                    dr("CheckMemoOption") = 0
                    dr("CheckMemo") = ""
                    dr("CheckMemoUI") = ""
                    dr("CheckMemoWH") = ""
                    dr("DDBankACH") = ""
                    dr("DDAccount") = ""
                    dr("DDTransactionCode") = cEnum.DDTransactionCode.FederalTaxPayment
                    dr("DDIdNumber") = ""
                    dr("DDIsActive") = CBool(0)
                    dr("DDUseAddenda") = CBool(0)
                    dr("DDRelatedInfo") = ""
                    dr("MsgOption") = 0
                    dr("MsgFile") = ""

                ' The income-tax template has the same shape as unemployment, with title s & "
                ' Income Tax" and offset +4.
                Case cEnum.DpoAnchor.StateIncomeTax
                    dr("IdCkAct") = cGen.FindCkAct(db)
                    dr("Status") = cEnum.Status.Active
                    dr("SId") = 0
                    dr("RecordType") = cEnum.RecordType.FactoryGenerated
                    dr("Title") = s & " Income Tax"
                    dr("ListPosition") = cGen.StatePosition(s) * 10 + 4
                    dr("Anchor") = cEnum.DpoAnchor.StateIncomeTax
                    dr("SAnchor") = 0
                    dr("TaxDed") = cEnum.TaxDed.Tax
                    dr("ProgramMode") = cEnum.ProgramMode.Basic
                    dr("TaxState") = s
                    dr("Payee") = ""
                    dr("Street1") = ""
                    dr("Street2") = ""
                    dr("City") = ""
                    dr("State") = ""
                    dr("PostalCode") = ""
                    dr("IncludeCountry") = CBool(0)
                    dr("Country") = ""
                    dr("EmailAddress") = ""
                    dr("CheckMemoOption") = 0
                    dr("CheckMemo") = ""
                    dr("CheckMemoUI") = ""
                    dr("CheckMemoWH") = ""
                    dr("DDBankACH") = ""
                    dr("DDAccount") = ""
                    dr("DDTransactionCode") = cEnum.DDTransactionCode.FederalTaxPayment
                    dr("DDIdNumber") = ""
                    dr("DDIsActive") = CBool(0)
                    dr("DDUseAddenda") = CBool(0)
                    dr("DDRelatedInfo") = ""
                    dr("MsgOption") = 0
                    dr("MsgFile") = ""

                ' The title s & " State Taxes" goes with offset +3, the lowest of the three
                ' per-state offsets.
                Case cEnum.DpoAnchor.StateTax
                    dr("IdCkAct") = cGen.FindCkAct(db)
                    dr("Status") = cEnum.Status.Active
                    dr("SId") = 0
                    dr("RecordType") = cEnum.RecordType.FactoryGenerated
                    dr("Title") = s & " State Taxes"
                    dr("ListPosition") = cGen.StatePosition(s) * 10 + 3
                    dr("Anchor") = cEnum.DpoAnchor.StateTax
                    dr("SAnchor") = 0
                    dr("TaxDed") = cEnum.TaxDed.Tax
                    dr("ProgramMode") = cEnum.ProgramMode.Basic
                    dr("TaxState") = s
                    dr("Payee") = ""
                    dr("Street1") = ""
                    dr("Street2") = ""
                    dr("City") = ""
                    dr("State") = ""
                    dr("PostalCode") = ""
                    dr("IncludeCountry") = CBool(0)
                    dr("Country") = ""
                    dr("EmailAddress") = ""
                    dr("CheckMemoOption") = 0
                    dr("CheckMemo") = ""
                    dr("CheckMemoUI") = ""
                    dr("CheckMemoWH") = ""
                    dr("DDBankACH") = ""
                    dr("DDAccount") = ""
                    dr("DDTransactionCode") = cEnum.DDTransactionCode.FederalTaxPayment
                    dr("DDIdNumber") = ""
                    dr("DDIsActive") = CBool(0)
                    dr("DDUseAddenda") = CBool(0)
                    dr("DDRelatedInfo") = ""
                    dr("MsgOption") = 0
                    dr("MsgFile") = ""

                ' Form 945 is the first template marked ProgramMode.Business. Form1099Tax and
                ' Form1099TaxForeign are the only others, and every remaining tax template is
                ' Basic.
                Case cEnum.DpoAnchor.Form945Tax
                    dr("IdCkAct") = cGen.FindCkAct(db)
                    dr("Status") = cEnum.Status.Active
                    dr("SId") = 0
                    dr("RecordType") = cEnum.RecordType.FactoryGenerated
                    dr("Title") = "Form 945 Taxes"
                    dr("ListPosition") = 3
                    dr("Anchor") = cEnum.DpoAnchor.Form945Tax
                    dr("SAnchor") = 0
                    dr("TaxDed") = cEnum.TaxDed.Tax
                    dr("ProgramMode") = cEnum.ProgramMode.Business
                    dr("TaxState") = "**"
                    dr("Payee") = ""
                    dr("Street1") = ""
                    dr("Street2") = ""
                    dr("City") = ""
                    dr("State") = ""
                    dr("PostalCode") = ""
                    dr("IncludeCountry") = CBool(0)
                    dr("Country") = ""
                    dr("EmailAddress") = ""
                    dr("CheckMemoOption") = 0
                    dr("CheckMemo") = ""
                    dr("CheckMemoUI") = ""
                    dr("CheckMemoWH") = ""
                    dr("DDBankACH") = ""
                    dr("DDAccount") = ""
                    dr("DDTransactionCode") = cEnum.DDTransactionCode.FederalTaxPayment
                    dr("DDIdNumber") = ""
                    dr("DDIsActive") = CBool(0)
                    dr("DDUseAddenda") = CBool(0)
                    dr("DDRelatedInfo") = ""
                    dr("MsgOption") = 0
                    dr("MsgFile") = ""

                ' Form1099Tax puts s into Title and TaxState but keeps the fixed ListPosition 4,
                ' so 1099 rows for any state share that position.
                Case cEnum.DpoAnchor.Form1099Tax
                    dr("IdCkAct") = cGen.FindCkAct(db)
                    dr("Status") = cEnum.Status.Active
                    dr("SId") = 0
                    dr("RecordType") = cEnum.RecordType.FactoryGenerated
                    dr("Title") = s & " Form 1099 Taxes"
                    dr("ListPosition") = 4
                    dr("Anchor") = cEnum.DpoAnchor.Form1099Tax
                    dr("SAnchor") = 0
                    dr("TaxDed") = cEnum.TaxDed.Tax
                    dr("ProgramMode") = cEnum.ProgramMode.Business
                    dr("TaxState") = s
                    dr("Payee") = ""
                    dr("Street1") = ""
                    dr("Street2") = ""
                    dr("City") = ""
                    dr("State") = ""
                    dr("PostalCode") = ""
                    dr("IncludeCountry") = CBool(0)
                    dr("Country") = ""
                    dr("EmailAddress") = ""
                    dr("CheckMemoOption") = 0
                    dr("CheckMemo") = ""
                    dr("CheckMemoUI") = ""
                    dr("CheckMemoWH") = ""
                    dr("DDBankACH") = ""
                    dr("DDAccount") = ""
                    dr("DDTransactionCode") = cEnum.DDTransactionCode.FederalTaxPayment
                    dr("DDIdNumber") = ""
                    dr("DDIsActive") = CBool(0)
                    dr("DDUseAddenda") = CBool(0)
                    dr("DDRelatedInfo") = ""
                    dr("MsgOption") = 0
                    dr("MsgFile") = ""

                ' The foreign variant ignores s and uses TaxState "**". It carries the same
                ' ListPosition 4 as Form1099Tax.
                Case cEnum.DpoAnchor.Form1099TaxForeign
                    dr("IdCkAct") = cGen.FindCkAct(db)
                    dr("Status") = cEnum.Status.Active
                    dr("SId") = 0
                    dr("RecordType") = cEnum.RecordType.FactoryGenerated
                    dr("Title") = "Foreign Form 1099 Taxes"
                    dr("ListPosition") = 4
                    dr("Anchor") = cEnum.DpoAnchor.Form1099TaxForeign
                    dr("SAnchor") = 0
                    dr("TaxDed") = cEnum.TaxDed.Tax
                    dr("ProgramMode") = cEnum.ProgramMode.Business
                    dr("TaxState") = "**"
                    dr("Payee") = ""
                    dr("Street1") = ""
                    dr("Street2") = ""
                    dr("City") = ""
                    dr("State") = ""
                    dr("PostalCode") = ""
                    dr("IncludeCountry") = CBool(0)
                    dr("Country") = ""
                    dr("EmailAddress") = ""
                    dr("CheckMemoOption") = 0
                    dr("CheckMemo") = ""
                    dr("CheckMemoUI") = ""
                    dr("CheckMemoWH") = ""
                    dr("DDBankACH") = ""
                    dr("DDAccount") = ""
                    dr("DDTransactionCode") = cEnum.DDTransactionCode.FederalTaxPayment
                    dr("DDIdNumber") = ""
                    dr("DDIsActive") = CBool(0)
                    dr("DDUseAddenda") = CBool(0)
                    dr("DDRelatedInfo") = ""
                    dr("MsgOption") = 0
                    dr("MsgFile") = ""

                ' County-level templates use a second band, StatePosition(s) * 10 + 100 through
                ' +104. With StatePosition 7, this gives County 170, Health 171, Disability 172,
                ' Labor & Industries 173 and Multnomah 174.
                Case cEnum.DpoAnchor.CountyTax
                    dr("IdCkAct") = cGen.FindCkAct(db)
                    dr("Status") = cEnum.Status.Active
                    dr("SId") = 0
                    dr("RecordType") = cEnum.RecordType.FactoryGenerated
                    dr("Title") = s & " County Taxes"
                    dr("ListPosition") = cGen.StatePosition(s) * 10 + 100
                    dr("Anchor") = cEnum.DpoAnchor.CountyTax
                    dr("SAnchor") = 0
                    dr("TaxDed") = cEnum.TaxDed.Tax
                    dr("ProgramMode") = cEnum.ProgramMode.Basic
                    dr("TaxState") = s
                    dr("Payee") = ""
                    dr("Street1") = ""
                    dr("Street2") = ""
                    dr("City") = ""
                    dr("State") = ""
                    dr("PostalCode") = ""
                    dr("IncludeCountry") = CBool(0)
                    dr("Country") = ""
                    dr("EmailAddress") = ""
                    dr("CheckMemoOption") = 0
                    dr("CheckMemo") = ""
                    dr("CheckMemoUI") = ""
                    dr("CheckMemoWH") = ""
                    dr("DDBankACH") = ""
                    dr("DDAccount") = ""
                    dr("DDTransactionCode") = cEnum.DDTransactionCode.FederalTaxPayment
                    dr("DDIdNumber") = ""
                    dr("DDIsActive") = CBool(0)
                    dr("DDUseAddenda") = CBool(0)
                    dr("DDRelatedInfo") = ""
                    dr("MsgOption") = 0
                    dr("MsgFile") = ""

                ' The health template uses offset +101 and title s & " Health Insurance", while
                ' TaxDed is still Tax like the other tax templates.
                Case cEnum.DpoAnchor.HealthTax
                    dr("IdCkAct") = cGen.FindCkAct(db)
                    dr("Status") = cEnum.Status.Active
                    dr("SId") = 0
                    dr("RecordType") = cEnum.RecordType.FactoryGenerated
                    dr("Title") = s & " Health Insurance"
                    dr("ListPosition") = cGen.StatePosition(s) * 10 + 101
                    dr("Anchor") = cEnum.DpoAnchor.HealthTax
                    dr("SAnchor") = 0
                    dr("TaxDed") = cEnum.TaxDed.Tax
                    dr("ProgramMode") = cEnum.ProgramMode.Basic
                    dr("TaxState") = s
                    dr("Payee") = ""
                    dr("Street1") = ""
                    dr("Street2") = ""
                    dr("City") = ""
                    dr("State") = ""
                    dr("PostalCode") = ""
                    dr("IncludeCountry") = CBool(0)
                    dr("Country") = ""
                    dr("EmailAddress") = ""
                    dr("CheckMemoOption") = 0
                    dr("CheckMemo") = ""
                    dr("CheckMemoUI") = ""
                    dr("CheckMemoWH") = ""
                    dr("DDBankACH") = ""
                    dr("DDAccount") = ""
                    dr("DDTransactionCode") = cEnum.DDTransactionCode.FederalTaxPayment
                    dr("DDIdNumber") = ""
                    dr("DDIsActive") = CBool(0)
                    dr("DDUseAddenda") = CBool(0)
                    dr("DDRelatedInfo") = ""
                    dr("MsgOption") = 0
                    dr("MsgFile") = ""

                ' The disability template uses offset +102 and title s & " Disability Tax", and is
                ' otherwise the same as the county template.
                Case cEnum.DpoAnchor.DisabilityTax
                    dr("IdCkAct") = cGen.FindCkAct(db)
                    dr("Status") = cEnum.Status.Active
                    dr("SId") = 0
                    dr("RecordType") = cEnum.RecordType.FactoryGenerated
                    dr("Title") = s & " Disability Tax"
                    dr("ListPosition") = cGen.StatePosition(s) * 10 + 102
                    dr("Anchor") = cEnum.DpoAnchor.DisabilityTax
                    dr("SAnchor") = 0
                    dr("TaxDed") = cEnum.TaxDed.Tax
                    dr("ProgramMode") = cEnum.ProgramMode.Basic
                    dr("TaxState") = s
                    dr("Payee") = ""
                    dr("Street1") = ""
                    dr("Street2") = ""
                    dr("City") = ""
                    dr("State") = ""
                    dr("PostalCode") = ""
                    dr("IncludeCountry") = CBool(0)
                    dr("Country") = ""
                    dr("EmailAddress") = ""
                    dr("CheckMemoOption") = 0
                    dr("CheckMemo") = ""
                    dr("CheckMemoUI") = ""
                    dr("CheckMemoWH") = ""
                    dr("DDBankACH") = ""
                    dr("DDAccount") = ""
                    dr("DDTransactionCode") = cEnum.DDTransactionCode.FederalTaxPayment
                    dr("DDIdNumber") = ""
                    dr("DDIsActive") = CBool(0)
                    dr("DDUseAddenda") = CBool(0)
                    dr("DDRelatedInfo") = ""
                    dr("MsgOption") = 0
                    dr("MsgFile") = ""

                ' Anchor is WorkersCompensationTax, the title is s & " Labor & Industries", and
                ' the offset is +103.
                Case cEnum.DpoAnchor.WorkersCompensationTax
                    dr("IdCkAct") = cGen.FindCkAct(db)
                    dr("Status") = cEnum.Status.Active
                    dr("SId") = 0
                    dr("RecordType") = cEnum.RecordType.FactoryGenerated
                    dr("Title") = s & " Labor & Industries"
                    dr("ListPosition") = cGen.StatePosition(s) * 10 + 103
                    dr("Anchor") = cEnum.DpoAnchor.WorkersCompensationTax
                    dr("SAnchor") = 0
                    dr("TaxDed") = cEnum.TaxDed.Tax
                    dr("ProgramMode") = cEnum.ProgramMode.Basic
                    dr("TaxState") = s
                    dr("Payee") = ""
                    dr("Street1") = ""
                    dr("Street2") = ""
                    dr("City") = ""
                    dr("State") = ""
                    dr("PostalCode") = ""
                    dr("IncludeCountry") = CBool(0)
                    dr("Country") = ""
                    dr("EmailAddress") = ""
                    dr("CheckMemoOption") = 0
                    dr("CheckMemo") = ""
                    dr("CheckMemoUI") = ""
                    dr("CheckMemoWH") = ""
                    dr("DDBankACH") = ""
                    dr("DDAccount") = ""
                    dr("DDTransactionCode") = cEnum.DDTransactionCode.FederalTaxPayment
                    dr("DDIdNumber") = ""
                    dr("DDIsActive") = CBool(0)
                    dr("DDUseAddenda") = CBool(0)
                    dr("DDRelatedInfo") = ""
                    dr("MsgOption") = 0
                    dr("MsgFile") = ""

                Case cEnum.DpoAnchor.MultnomahTax
                    dr("IdCkAct") = cGen.FindCkAct(db)
                    dr("Status") = cEnum.Status.Active
                    dr("SId") = 0
                    dr("RecordType") = cEnum.RecordType.FactoryGenerated
                    ' The title is fixed and ignores s, but ListPosition (+104) and TaxState still
                    ' come from s. The caller's s therefore decides where this row sits and which
                    ' state it is tagged with.
                    dr("Title") = "Multnomah County Tax"
                    dr("ListPosition") = cGen.StatePosition(s) * 10 + 104
                    dr("Anchor") = cEnum.DpoAnchor.MultnomahTax
                    dr("SAnchor") = 0
                    dr("TaxDed") = cEnum.TaxDed.Tax
                    dr("ProgramMode") = cEnum.ProgramMode.Basic
                    dr("TaxState") = s
                    dr("Payee") = ""
                    dr("Street1") = ""
                    dr("Street2") = ""
                    dr("City") = ""
                    dr("State") = ""
                    dr("PostalCode") = ""
                    dr("IncludeCountry") = CBool(0)
                    dr("Country") = ""
                    dr("EmailAddress") = ""
                    dr("CheckMemoOption") = 0
                    dr("CheckMemo") = ""
                    dr("CheckMemoUI") = ""
                    dr("CheckMemoWH") = ""
                    dr("DDBankACH") = ""
                    dr("DDAccount") = ""
                    dr("DDTransactionCode") = cEnum.DDTransactionCode.FederalTaxPayment
                    dr("DDIdNumber") = ""
                    dr("DDIsActive") = CBool(0)
                    dr("DDUseAddenda") = CBool(0)
                    dr("DDRelatedInfo") = ""
                    dr("MsgOption") = 0
                    dr("MsgFile") = ""

            End Select

            ' Rows.Add gives the row the Added state, which is what Update looks for. The rows
            ' loaded by Fill are Unchanged and produce no commands.
            dt.Rows.Add(dr)
            ' Update opens db if it is closed, runs the builder's INSERT for the one Added row,
            ' and accepts the change on success. A rejected INSERT, for example a null in a
            ' required column from an unmatched anchor, falls into the Catch, and the row is not
            ' stored.
            dAd.Update(dt)
        Catch e As Exception
        End Try
    End Sub

#End Region

End Class
