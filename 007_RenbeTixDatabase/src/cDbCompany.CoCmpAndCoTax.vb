' Seeds default rows into the aCoCmp and aCoTax tables through an OleDb connection, one row per
' call, chosen by an anchor enum value. Every insert method works the same way: an adapter with a
' SELECT over the target table, a command builder that derives the INSERT, a Fill that supplies
' the table's schema, a new row filled by the matching Select Case branch, then Rows.Add and
' Update. CoTax rows take their Id from Find_NextIdCoTax and link to a CoDpoLine row through
' Find_IdCoDpoLine. The additional and backup tax rows point IdHook at a base row found with
' Find_IdCoTax, so the base row must already be saved, which is why the federal set is inserted in
' a fixed order. The shared IdHook field is written only by the state tax insert.
Imports System.Data.OleDb
Imports RenbeTix.Support

Partial Public Class cDbCompany

  ''' <summary>
  ''' Written only in the State_Tax_TxBl branch of Insert_1040State_aCoTax, with the Id just taken
  ''' for that row. Being Shared, it holds the value from whichever call of that branch ran last,
  ''' across all instances.
  ''' </summary>
  Private Shared IdHook As Integer

#Region "CoCmp"
  ' Create one CoCmp row
  Private Sub Insert_BinderCoDpoLine(ByRef parCn As OleDbConnection, _
                                     ByVal parAnchor As cEnum.CmpAnchor)
    Try
      ' Setup Sync
      Dim DtAp As New OleDbDataAdapter
      ' SELECT * loads every existing aCoCmp row, although only the schema is needed for NewRow.
      ' The loaded rows are left Unchanged, so Update still sends only the new row.
      DtAp.SelectCommand = New OleDbCommand("SELECT * FROM aCoCmp", parCn)
      ' Bu is never read again, but creating it binds it to DtAp, and that is what lets Update
      ' build an INSERT from the SELECT.
      Dim Bu As New OleDbCommandBuilder(DtAp)

      ' Load data
      Dim Dt As New DataTable
      DtAp.Fill(Dt)
      Dim Row As DataRow
      ' NewRow takes its columns from the filled schema. Columns not set below keep their
      ' DataTable default, and no Id is set for aCoCmp rows, unlike the aCoTax rows further down.
      Row = Dt.NewRow()

      ' Insert values
      Select Case parAnchor
        ' In every branch ListPosition and Anchor both get the anchor's own enum value. For
        ' example, an anchor whose value is 5 gets ListPosition 5, so list order follows the enum.
        Case cEnum.CmpAnchor.OrdinaryDiv
          Row("Status") = cEnum.Status.Active
          Row("RecordType") = cEnum.RecordType.Defined
          Row("Title") = "Ordinary Dividend"
          Row("Abbreviation") = "Ord Div"
          Row("ListPosition") = cEnum.CmpAnchor.OrdinaryDiv
          Row("Anchor") = cEnum.CmpAnchor.OrdinaryDiv
          Row("SAnchor") = 0
          ' Every CoCmp row starts with the same 70-character string made only of "F".
          Row("Flags") = New String("F"c, 70)
          Row("Calculation") = cEnum.CmpCalculation.Actual
          Row("Rate") = 0
          Row("Basis") = 0
          Row("FormType") = cEnum.Form1099Type.Form_1099_Div
          Row("Box") = cEnum.Form1099Box.OrdinaryDiv
          Row("ReportCode") = cEnum.ReportCode.None
          ' A new GUID is made on each call, and nothing checks for an existing row with the same
          ' Anchor. Two calls with one anchor therefore give two rows that differ at least in
          ' CmpGUID.
          Row("CmpGUID") = System.Guid.NewGuid.ToString

        Case cEnum.CmpAnchor.U1250
          Row("Status") = cEnum.Status.Active
          Row("RecordType") = cEnum.RecordType.Defined
          Row("Title") = "Section 1250 Gains"
          Row("Abbreviation") = "Sec 1250"
          Row("ListPosition") = cEnum.CmpAnchor.U1250
          Row("Anchor") = cEnum.CmpAnchor.U1250
          Row("SAnchor") = 0
          Row("Flags") = New String("F"c, 70)
          Row("Calculation") = cEnum.CmpCalculation.Actual
          Row("Rate") = 0
          Row("Basis") = 0
          Row("FormType") = cEnum.Form1099Type.Form_1099_Div
          Row("Box") = cEnum.Form1099Box.Sec1250
          Row("ReportCode") = cEnum.ReportCode.None
          Row("CmpGUID") = System.Guid.NewGuid.ToString

        Case cEnum.CmpAnchor.U1202
          Row("Status") = cEnum.Status.Active
          Row("RecordType") = cEnum.RecordType.Defined
          Row("Title") = "Section 1202 Gains"
          Row("Abbreviation") = "Sec 1202"
          Row("ListPosition") = cEnum.CmpAnchor.U1202
          Row("Anchor") = cEnum.CmpAnchor.U1202
          Row("SAnchor") = 0
          Row("Flags") = New String("F"c, 70)
          Row("Calculation") = cEnum.CmpCalculation.Actual
          Row("Rate") = 0
          Row("Basis") = 0
          Row("FormType") = cEnum.Form1099Type.Form_1099_Div
          Row("Box") = cEnum.Form1099Box.Sec1202
          Row("ReportCode") = cEnum.ReportCode.None
          Row("CmpGUID") = System.Guid.NewGuid.ToString

        Case cEnum.CmpAnchor.L28Rate
          Row("Status") = cEnum.Status.Active
          Row("RecordType") = cEnum.RecordType.Defined
          Row("Title") = "Collectables (28%) gain"
          Row("Abbreviation") = "28% Gain"
          Row("ListPosition") = cEnum.CmpAnchor.L28Rate
          Row("Anchor") = cEnum.CmpAnchor.L28Rate
          Row("SAnchor") = 0
          Row("Flags") = New String("F"c, 70)
          Row("Calculation") = cEnum.CmpCalculation.Actual
          Row("Rate") = 0
          Row("Basis") = 0
          Row("FormType") = cEnum.Form1099Type.Form_1099_Div
          Row("Box") = cEnum.Form1099Box.L28Rate
          Row("ReportCode") = cEnum.ReportCode.None
          Row("CmpGUID") = System.Guid.NewGuid.ToString

        Case cEnum.CmpAnchor.BinderDist
          Row("Status") = cEnum.Status.Active
          Row("RecordType") = cEnum.RecordType.Defined
          Row("Title") = "Nondividend Distribution"
          Row("Abbreviation") = "Nondiv"
          Row("ListPosition") = cEnum.CmpAnchor.BinderDist
          Row("Anchor") = cEnum.CmpAnchor.BinderDist
          Row("SAnchor") = 0
          Row("Flags") = New String("F"c, 70)
          Row("Calculation") = cEnum.CmpCalculation.Actual
          Row("Rate") = 0
          Row("Basis") = 0
          Row("FormType") = cEnum.Form1099Type.Form_1099_Div
          Row("Box") = cEnum.Form1099Box.Distr
          Row("ReportCode") = cEnum.ReportCode.None
          Row("CmpGUID") = System.Guid.NewGuid.ToString

        Case cEnum.CmpAnchor.CashLiq
          Row("Status") = cEnum.Status.Active
          Row("RecordType") = cEnum.RecordType.Defined
          Row("Title") = "Cash Liquidation"
          Row("Abbreviation") = "Cash Liq"
          Row("ListPosition") = cEnum.CmpAnchor.CashLiq
          Row("Anchor") = cEnum.CmpAnchor.CashLiq
          Row("SAnchor") = 0
          Row("Flags") = New String("F"c, 70)
          Row("Calculation") = cEnum.CmpCalculation.Actual
          Row("Rate") = 0
          Row("Basis") = 0
          Row("FormType") = cEnum.Form1099Type.Form_1099_Div
          Row("Box") = cEnum.Form1099Box.CashLiq
          Row("ReportCode") = cEnum.ReportCode.None
          Row("CmpGUID") = System.Guid.NewGuid.ToString

        Case cEnum.CmpAnchor.NoncashLiq
          Row("Status") = cEnum.Status.Active
          Row("RecordType") = cEnum.RecordType.Defined
          Row("Title") = "Noncash Liquidation"
          Row("Abbreviation") = "Non Cash"
          Row("ListPosition") = cEnum.CmpAnchor.NoncashLiq
          Row("Anchor") = cEnum.CmpAnchor.NoncashLiq
          Row("SAnchor") = 0
          Row("Flags") = New String("F"c, 70)
          Row("Calculation") = cEnum.CmpCalculation.Actual
          Row("Rate") = 0
          Row("Basis") = 0
          Row("FormType") = cEnum.Form1099Type.Form_1099_Div
          Row("Box") = cEnum.Form1099Box.NoncashLiq
          Row("ReportCode") = cEnum.ReportCode.None
          Row("CmpGUID") = System.Guid.NewGuid.ToString

      End Select
      ' Adding the row marks it Added. That state is what Update looks for when it decides which
      ' rows to write.
      Dt.Rows.Add(Row)
      ' Update runs the builder's INSERT for the one Added row. It writes to the database at once,
      ' so the row is visible to any lookup made afterwards.
      DtAp.Update(Dt)
    Catch ex As Exception
      ' Errors here are shown in a message box and then rethrown, so the caller learns the row
      ' was not created.
      MsgBox(ex.ToString)
      ' Throw with no operand rethrows the same exception and keeps its original stack trace.
      Throw
    End Try
  End Sub

  ' Create one CoCmp row
  Private Sub Insert_IntBinder_aCoDpoLine(ByRef parCn As OleDbConnection, _
                                          ByVal parAnchor As cEnum.CmpAnchor)
    Try
      ' Setup Sync
      Dim DtAp As New OleDbDataAdapter
      ' The same full-table load as in Insert_BinderCoDpoLine, used only to get the schema.
      DtAp.SelectCommand = New OleDbCommand("SELECT * FROM aCoCmp", parCn)
      Dim Bu As New OleDbCommandBuilder(DtAp)

      ' Load data
      Dim Dt As New DataTable
      DtAp.Fill(Dt)
      Dim Row As DataRow
      Row = Dt.NewRow()

      ' Insert values
      Select Case parAnchor
        ' The two branches here differ from the dividend rows above in using Form_1099_Int as
        ' their FormType.
        Case cEnum.CmpAnchor.Interest
          Row("Status") = cEnum.Status.Active
          Row("RecordType") = cEnum.RecordType.Defined
          Row("Title") = "Interest"
          Row("Abbreviation") = "Interest"
          Row("ListPosition") = cEnum.CmpAnchor.Interest
          Row("Anchor") = cEnum.CmpAnchor.Interest
          Row("SAnchor") = 0
          Row("Flags") = New String("F"c, 70)
          Row("Calculation") = cEnum.CmpCalculation.Actual
          Row("Rate") = 0
          Row("Basis") = 0
          Row("FormType") = cEnum.Form1099Type.Form_1099_Int
          Row("Box") = cEnum.Form1099Box.Interest
          Row("ReportCode") = cEnum.ReportCode.None
          Row("CmpGUID") = System.Guid.NewGuid.ToString

        Case cEnum.CmpAnchor.US_Bond_Int
          Row("Status") = cEnum.Status.Active
          Row("RecordType") = cEnum.RecordType.Defined
          Row("Title") = "Int. on Savings Bonds"
          Row("Abbreviation") = "US Bonds"
          Row("ListPosition") = cEnum.CmpAnchor.US_Bond_Int
          Row("Anchor") = cEnum.CmpAnchor.US_Bond_Int
          Row("SAnchor") = 0
          Row("Flags") = New String("F"c, 70)
          Row("Calculation") = cEnum.CmpCalculation.Actual
          Row("Rate") = 0
          Row("Basis") = 0
          Row("FormType") = cEnum.Form1099Type.Form_1099_Int
          Row("Box") = cEnum.Form1099Box.USBondInt
          Row("ReportCode") = cEnum.ReportCode.None
          Row("CmpGUID") = System.Guid.NewGuid.ToString

      End Select
      Dt.Rows.Add(Row)
      DtAp.Update(Dt)
    Catch ex As Exception
      ' As above, a failure is reported to the user and rethrown. The caller is told.
      MsgBox(ex.ToString)
      Throw
    End Try
  End Sub

  ' Create one CoCmp row
  Private Sub Insert_10DistrNat_CoDpoLine(ByRef parCn As OleDbConnection, _
                                          ByVal parAnchor As cEnum.CmpAnchor)
    ' Setup Sync
    Dim DtCm As New OleDbCommand
    DtCm.Connection = parCn
    ' TOP 1 reads at most one row, but the schema is the same. On an empty table, Fill still
    ' builds the columns, so NewRow works.
    DtCm.CommandText = "SELECT TOP 1 * FROM aCoCmp"
    Dim DtAp As New OleDbDataAdapter
    DtAp.SelectCommand = DtCm
    Dim Bu As New OleDbCommandBuilder(DtAp)

    ' Load data
    Dim Dt As New DataTable
    ' If Fill fails here, nothing catches it, so the exception reaches the caller as it is.
    DtAp.Fill(Dt)
    Dim Row As DataRow
    Row = Dt.NewRow()

    ' Insert values
    Select Case parAnchor
      ' This method has no Try, so failures propagate to the caller without a message box,
      ' unlike the two methods above.
      Case cEnum.CmpAnchor.Dist
        ' The one branch, Dist, uses Form_1099_Dist for both its form type and its box.
        Row("Status") = cEnum.Status.Active
        Row("RecordType") = cEnum.RecordType.Defined
        Row("Title") = "Distribution"
        Row("Abbreviation") = "Dist"
        Row("ListPosition") = cEnum.CmpAnchor.Dist
        Row("Anchor") = cEnum.CmpAnchor.Dist
        Row("SAnchor") = 0
        Row("Flags") = New String("F"c, 70)
        Row("Calculation") = cEnum.CmpCalculation.Actual
        Row("Rate") = 0
        Row("Basis") = 0
        Row("FormType") = cEnum.Form1099Type.Form_1099_Dist
        Row("Box") = cEnum.Form1099Box.Dist
        Row("ReportCode") = cEnum.ReportCode.None
        Row("CmpGUID") = System.Guid.NewGuid.ToString

    End Select
    Dt.Rows.Add(Row)
    ' The row is written straight away, as in the other insert methods.
    DtAp.Update(Dt)
  End Sub
#End Region

#Region "CoTax"
  ' Create the federal and investment CoTax rows
  Private Sub Insert_1040Set_aCoTax(ByRef parCn As OleDbConnection)
    ' The order matters. Fed_Tax_Addl and Binder look up the saved Fed_Tax row with Find_IdCoTax
    ' to set their IdHook, and each call commits its own row through Update before the next call
    ' runs.
    Insert_1040_aCoTax(parCn, cEnum.TaxAnchor.Fed_Tax)
    Insert_1040_aCoTax(parCn, cEnum.TaxAnchor.Fed_Tax_Addl)
    Insert_1040_aCoTax(parCn, cEnum.TaxAnchor.Binder)
    ' The two investment rows do not depend on the federal rows. They link to the Intfancy
    ' CoDpoLine instead.
    Insert_Invest_aCoTax(parCn, cEnum.TaxAnchor.Early_Penalty)
    Insert_Invest_aCoTax(parCn, cEnum.TaxAnchor.Invest_Expense)
  End Sub

  ' Create one 1040 CoTax row
  Private Shared Sub Insert_1040_aCoTax(ByVal parCn As OleDbConnection,
                                        ByVal parAnchor As cEnum.TaxAnchor)
    ' Setup Sync
    Dim DtCm As New OleDbCommand
    DtCm.Connection = parCn
    ' Same setup as the CoCmp inserts. TOP 1 is enough to get the aCoTax schema.
    DtCm.CommandText = "SELECT TOP 1 * FROM aCoTax"
    Dim DtAp As New OleDbDataAdapter
    DtAp.SelectCommand = DtCm
    Dim Bu As New OleDbCommandBuilder(DtAp)

    ' Load data
    Dim Dt As New DataTable
    DtAp.Fill(Dt)
    Dim Row As DataRow
    Row = Dt.NewRow()

    ' Insert values
    Select Case parAnchor
      Case cEnum.TaxAnchor.Fed_Tax
        ' The Id is computed in code by Find_NextIdCoTax before the row is saved, not given by the
        ' database. The row is saved at the end of this method, so the next call's lookup can see
        ' it.
        Dim Id As Integer = Find_NextIdCoTax(parCn)
        Row("Id") = Id
        ' Every federal row links to the FedTax CoDpoLine for "**", the same marker that these
        ' rows store in TaxState.
        Row("IdCoDpoLine") = Find_IdCoDpoLine(parCn, _
                                              cEnum.DpoLineAnchor.FedTax, _
                                              "**")
        Row("SId") = 0
        Row("Status") = cEnum.Status.Active
        Row("RecordType") = cEnum.RecordType.Defined
        Row("Title") = "Federal Income Tax"
        Row("Abbreviation") = "Fed Tax"
        Row("ListPosition") = cEnum.TaxAnchor.Fed_Tax
        Row("TaxDed") = cEnum.TaxDed.Expense
        Row("Anchor") = cEnum.TaxAnchor.Fed_Tax
        Row("SAnchor") = 0
        ' Fed_Tax hooks to its own Id and is the only federal row with IsPaired True. The
        ' additional and backup rows point their IdHook at this row's Id.
        Row("IdHook") = Id
        Row("IsPaired") = True
        Row("TaxState") = "**"
        Row("Calculation") = cEnum.TaxCalculation.DefaultCalculation
        ' 25D is a Decimal literal. The backup row below uses 28D, and the other rows here use 0.
        Row("Rate") = 25D
        Row("Basis") = 0
        ' Cutoff is -1 in every CoTax row this file creates.
        Row("Cutoff") = -1

        Row("FormType") = cEnum.Form1099Type.Form_1099_Misc
        Row("Box") = cEnum.Form1099Box.OtherTax
        Row("ReportCode") = 0

      Case cEnum.TaxAnchor.Fed_Tax_Addl
        Dim Id As Integer = Find_NextIdCoTax(parCn)
        Row("Id") = Id
        Row("IdCoDpoLine") = Find_IdCoDpoLine(parCn, _
                                              cEnum.DpoLineAnchor.FedTax, _
                                              "**")
        Row("SId") = 0
        Row("Status") = cEnum.Status.Active
        Row("RecordType") = cEnum.RecordType.Defined
        Row("Title") = "Federal Income Tax Additional"
        Row("Abbreviation") = "Fed Add"
        Row("ListPosition") = cEnum.TaxAnchor.Fed_Tax_Addl
        Row("TaxDed") = cEnum.TaxDed.Expense
        Row("Anchor") = cEnum.TaxAnchor.Fed_Tax_Addl
        Row("SAnchor") = 0
        ' This finds the Fed_Tax row already saved, by anchor and the "**" state. It therefore
        ' depends on Insert_1040_aCoTax having run for Fed_Tax first, as Insert_1040Set_aCoTax
        ' does.
        Row("IdHook") = Find_IdCoTax(parCn, _
                                    cEnum.TaxAnchor.Fed_Tax, _
                                    "**")
        Row("IsPaired") = False
        Row("TaxState") = "**"
        ' Unlike the base row, this one uses NA_Use_Ded_Id with Rate 0 and IsPaired False. It also
        ' reports under Form_1099_Dist rather than Form_1099_Misc.
        Row("Calculation") = cEnum.TaxCalculation.NA_Use_Ded_Id
        Row("Rate") = 0
        Row("Basis") = 0
        Row("Cutoff") = -1

        Row("FormType") = cEnum.Form1099Type.Form_1099_Dist
        Row("Box") = cEnum.Form1099Box.OtherTax
        Row("ReportCode") = 0

      Case cEnum.TaxAnchor.Binder
        Dim Id As Integer = Find_NextIdCoTax(parCn)
        Row("Id") = Id
        Row("IdCoDpoLine") = Find_IdCoDpoLine(parCn, _
                                              cEnum.DpoLineAnchor.FedTax, _
                                              "**")
        Row("SId") = 0
        Row("Status") = cEnum.Status.Active
        Row("RecordType") = cEnum.RecordType.Defined
        Row("Title") = "Federal Backup Income Tax"
        Row("Abbreviation") = "Fed Back"
        Row("ListPosition") = cEnum.TaxAnchor.Binder
        Row("TaxDed") = cEnum.TaxDed.Expense
        Row("Anchor") = cEnum.TaxAnchor.Binder
        Row("SAnchor") = 0
        ' The backup row hooks to Fed_Tax in the same way as the additional row, but keeps
        ' DefaultCalculation with its own rate.
        Row("IdHook") = Find_IdCoTax(parCn, _
                                     cEnum.TaxAnchor.Fed_Tax, _
                                     "**")
        Row("IsPaired") = False
        Row("TaxState") = "**"
        Row("Calculation") = cEnum.TaxCalculation.DefaultCalculation
        Row("Rate") = 28D
        Row("Basis") = 0
        Row("Cutoff") = -1

        Row("FormType") = cEnum.Form1099Type.Form_1099_Misc
        Row("Box") = cEnum.Form1099Box.OtherTax
        Row("ReportCode") = 0

    End Select
    Dt.Rows.Add(Row)
    DtAp.Update(Dt)
  End Sub

  ' Create one investment CoTax row
  Private Shared Sub Insert_Invest_aCoTax(ByVal parCn As OleDbConnection,
                                          ByVal parAnchor As cEnum.TaxAnchor)
    ' Setup Sync
    Dim DtCm As New OleDbCommand
    DtCm.Connection = parCn
    DtCm.CommandText = "SELECT TOP 1 * FROM aCoTax"
    Dim DtAp As New OleDbDataAdapter
    DtAp.SelectCommand = DtCm
    Dim Bu As New OleDbCommandBuilder(DtAp)

    ' Load data
    Dim Dt As New DataTable
    DtAp.Fill(Dt)
    Dim Row As DataRow
    Row = Dt.NewRow()

    ' Insert values
    Select Case parAnchor
      Case cEnum.TaxAnchor.Early_Penalty
        ' Investment rows hook to their own Id, as Fed_Tax does, but have IsPaired False. They
        ' also use TaxDed Deduction and ManualCalculation with Rate 0.
        Dim Id As Integer = Find_NextIdCoTax(parCn)
        Row("Id") = Id
        ' Both investment rows share the Intfancy CoDpoLine under "**".
        Row("IdCoDpoLine") = Find_IdCoDpoLine(parCn, _
                                              cEnum.DpoLineAnchor.Intfancy, _
                                              "**")
        Row("SId") = 0
        Row("Status") = cEnum.Status.Active
        Row("RecordType") = cEnum.RecordType.Defined
        Row("Title") = "Early Withdrawal Penalty"
        Row("Abbreviation") = "Early"
        Row("ListPosition") = cEnum.TaxAnchor.Early_Penalty
        Row("TaxDed") = cEnum.TaxDed.Deduction
        Row("Anchor") = cEnum.TaxAnchor.Early_Penalty
        Row("SAnchor") = 0
        Row("IdHook") = Id
        Row("IsPaired") = False
        Row("TaxState") = "**"
        Row("Calculation") = cEnum.TaxCalculation.ManualCalculation
        Row("Rate") = 0
        Row("Basis") = 0
        Row("Cutoff") = -1

        Row("FormType") = cEnum.Form1099Type.Form_1099_Int
        Row("Box") = cEnum.Form1099Box.Early_Withdraw_Penalty
        Row("ReportCode") = 0

      Case cEnum.TaxAnchor.Invest_Expense
        Dim Id As Integer = Find_NextIdCoTax(parCn)
        Row("Id") = Id
        Row("IdCoDpoLine") = Find_IdCoDpoLine(parCn, _
                                              cEnum.DpoLineAnchor.Intfancy, _
                                              "**")
        Row("SId") = 0
        Row("Status") = cEnum.Status.Active
        Row("RecordType") = cEnum.RecordType.Defined
        Row("Title") = "Investment Expense"
        Row("Abbreviation") = "Invest"
        Row("ListPosition") = cEnum.TaxAnchor.Invest_Expense
        Row("TaxDed") = cEnum.TaxDed.Deduction
        Row("Anchor") = cEnum.TaxAnchor.Invest_Expense
        Row("SAnchor") = 0
        Row("IdHook") = Id
        Row("IsPaired") = False
        Row("TaxState") = "**"
        Row("Calculation") = cEnum.TaxCalculation.ManualCalculation
        Row("Rate") = 0
        Row("Basis") = 0
        Row("Cutoff") = -1

        ' Only this row uses Form_1099_Oid. Early_Penalty above reports on Form_1099_Int.
        Row("FormType") = cEnum.Form1099Type.Form_1099_Oid
        Row("Box") = cEnum.Form1099Box.Expense
        Row("ReportCode") = 0

    End Select
    Dt.Rows.Add(Row)
    DtAp.Update(Dt)
  End Sub

  ''' <summary>
  ''' This is the state version of Insert_1040_aCoTax. parState sets the title, the abbreviation,
  ''' TaxState and the CoDpoLine lookup, so each state gets its own pair of rows.
  ''' </summary>
  Private Shared Sub Insert_1040State_aCoTax( _
     ByRef parCn As OleDbConnection, _
     ByVal parAnchor As cEnum.TaxAnchor, _
     ByVal parState As String)
    ' Setup Sync
    Dim DtCm As New OleDbCommand
    DtCm.Connection = parCn
    DtCm.CommandText = "SELECT TOP 1 * FROM aCoTax"
    Dim DtAp As New OleDbDataAdapter
    DtAp.SelectCommand = DtCm
    Dim Bu As New OleDbCommandBuilder(DtAp)

    ' Load data
    Dim Dt As New DataTable
    DtAp.Fill(Dt)
    Dim Row As DataRow
    Row = Dt.NewRow()

    ' Insert values
    Select Case parAnchor
      Case cEnum.TaxAnchor.State_Tax_TxBl
        Dim Id As Integer = Find_NextIdCoTax(parCn)
        ' The shared field gets this Id before the row is saved. If Update later throws, IdHook
        ' still holds an Id that no saved row has.
        IdHook = Id
        Row("Id") = Id
        ' The CoDpoLine is looked up by the State_Tax_TxBl anchor and parState, so that state's
        ' CoDpoLine must already exist.
        Row("IdCoDpoLine") = Find_IdCoDpoLine(parCn, _
                                              cEnum.DpoLineAnchor.State_Tax_TxBl, _
                                              parState)
        Row("SId") = 0
        Row("Status") = cEnum.Status.Active
        Row("RecordType") = cEnum.RecordType.Defined
        ' Title and abbreviation are built from the state code. For example, "NY" gives "NY Income
        ' Tax" and "NY Tax".
        Row("Title") = (parState + " Income Tax")
        Row("Abbreviation") = (parState + " Tax")
        ' The position is StatePosition times 10, plus 100. For example, a StatePosition of 3
        ' gives 130, and the additional row for the same state gets the same value.
        Row("ListPosition") = cGen.StatePosition(parState) * 10 + 100
        Row("TaxDed") = cEnum.TaxDed.Expense
        Row("Anchor") = cEnum.TaxAnchor.State_Tax_TxBl
        Row("SAnchor") = 0
        Row("IdHook") = Id
        ' As with Fed_Tax, the base state row hooks to itself, has IsPaired True and gets a
        ' Decimal rate of 5D.
        Row("IsPaired") = True
        Row("TaxState") = parState
        Row("Calculation") = cEnum.TaxCalculation.DefaultCalculation
        Row("Rate") = 5D
        Row("Basis") = 0
        Row("Cutoff") = -1

        Row("FormType") = cEnum.Form1099Type.Form_1099_DSf
        Row("Box") = cEnum.Form1099Box.StateTax
        Row("ReportCode") = 0

      Case cEnum.TaxAnchor.State_Tax_Addl_TxBl
        Dim Id As Integer = Find_NextIdCoTax(parCn)
        Row("Id") = Id
        Row("IdCoDpoLine") = Find_IdCoDpoLine(parCn, _
                                              cEnum.DpoLineAnchor.State_Tax_TxBl, _
                                              parState)
        Row("SId") = 0
        Row("Status") = cEnum.Status.Active
        Row("RecordType") = cEnum.RecordType.Defined
        Row("Title") = (parState + " Income Tax Additional")
        Row("Abbreviation") = (parState + " Add")
        Row("ListPosition") = cGen.StatePosition(parState) * 10 + 100
        Row("TaxDed") = cEnum.TaxDed.Expense
        Row("Anchor") = cEnum.TaxAnchor.State_Tax_Addl_TxBl
        Row("SAnchor") = 0
        ' This hooks to the base State_Tax_TxBl row for the same parState. That row must already
        ' have been saved by an earlier call with the State_Tax_TxBl anchor.
        Row("IdHook") = Find_IdCoTax(parCn, _
                                    cEnum.TaxAnchor.State_Tax_TxBl, _
                                    parState)
        Row("IsPaired") = False
        Row("TaxState") = parState
        ' It mirrors Fed_Tax_Addl: NA_Use_Ded_Id, Rate 0, IsPaired False and Form_1099_Dist. The
        ' box is StateTax, where the federal row uses OtherTax.
        Row("Calculation") = cEnum.TaxCalculation.NA_Use_Ded_Id
        Row("Rate") = 0
        Row("Basis") = 0
        Row("Cutoff") = -1

        Row("FormType") = cEnum.Form1099Type.Form_1099_Dist
        Row("Box") = cEnum.Form1099Box.StateTax
        Row("ReportCode") = 0

    End Select
    ' Any anchor other than the two state anchors reaches this line with a blank row, as in the
    ' other insert methods.
    Dt.Rows.Add(Row)
    DtAp.Update(Dt)
  End Sub

#End Region

End Class
