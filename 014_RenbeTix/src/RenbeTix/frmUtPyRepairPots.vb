' Provides a dialog that rewrites company-paid deduction data on an employee's stored pay records.
' Load fills the employee and deduction lists. The OK handler turns the radio choices into an
' employee id (one, or every listed employee) and a deduction id (zero for all), and passes each
' pair to RepairOneEmployee. That method loads the deduction definitions into parallel arrays and
' walks the employee's active pay records in pay-date order. For each record it resets rates and
' wage bases on one PayCheck view, recalculates it, copies its pots onto the other view and saves
' it. A running pot total per deduction carries from record to record, so each record's
' year-to-date pot is the sum of the pots on the records before it.
#Region " Imports "
Imports System.Data.OleDb
Imports RenbeTix.Support
Imports Reports
#End Region


Namespace RenbeTix
Public Class frmUtPyRepairPots

	Public Sub New()
		MyBase.New()

		'This call is required by the Windows Form Designer.
		InitializeComponent()

	End Sub


  '=========================================================================================
  ' frmUtPyRepairPots.Load
  '=========================================================================================
  Private Sub frmUtPyRepairPots_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
    Dim myCommand As New OleDbCommand
    Dim myReader As OleDbDataReader
    Dim strName As String

    ' Both queries share this one command and connection, so the first reader is closed before the
    ' second query is run.
    myCommand.Connection = AppState.Company.Connection

    'fill payer/employee combo box
    myCommand.CommandText = "SELECT Id, Prefix, LastName, FirstName, MiddleName, Suffix FROM aEm WHERE Status =" & _
                            cEnum.Status.sActive & " OR Status =" & cEnum.Status.sInactive & _
                            " ORDER BY ListPosition"
    myReader = myCommand.ExecuteReader
    cboEm.DisplayMember = "Display"
    Do While myReader.Read()
      ' Each name is built in the company's configured name format before it is added as a list
      ' item that carries the employee's Id.
      strName = cGen.FormatName(AppState.Company.NameFormat, CStr(myReader("FirstName")), CStr(myReader("MiddleName")), _
                                CStr(myReader("LastName")), CStr(myReader("Prefix")), CStr(myReader("Suffix")))

      cboEm.Items.Add(New cListItem(strName, CInt(myReader("Id"))))
      ' After the first row this keeps the list on its first entry, so a default employee is
      ' selected whenever any row exists.
      If cboEm.Items.Count > 0 Then
        cboEm.SelectedIndex = 0
      End If
    Loop
    myReader.Close()

    'fill item(s) combo box
    myCommand.CommandText = "SELECT Id, Title FROM aCoDed WHERE Status =" & cEnum.Status.sActive & _
                            " ORDER BY ListPosition"
    ' Lists every active deduction whatever its payer; a single item chosen here is repaired
    ' without the company-payer filter used for the all-items case.
    myReader = myCommand.ExecuteReader
    cboItem.DisplayMember = "Display"
    Do While myReader.Read()
      cboItem.Items.Add(New cListItem(CStr(myReader("Title")), CInt(myReader("Id"))))
      If cboItem.Items.Count > 0 Then
        cboItem.SelectedIndex = 0
      End If
    Loop
    myReader.Close()
  End Sub

  '=========================================================================================
  ' frmUtPyRepairPots.btnOK_Click
  '=========================================================================================
  Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
    Dim intIdEm, intIdCoDed As Integer

    System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

    ' RepairOneEmployee takes a zero item id to mean every company-paid deduction definition.
    If rdoItemAll.Checked = True Then
      intIdCoDed = 0 'zero means calculate all deductions
    Else
      intIdCoDed = CType(cboItem.SelectedItem, cListItem).Id
    End If

    If rdoEmOne.Checked Then
      intIdEm = CType(cboEm.SelectedItem, cListItem).Id
      RepairOneEmployee(intIdEm, intIdCoDed)
    Else
      ' The progress maximum is the last index, matching the values 0 to Count-1 passed to
      ' ProgressUpdate.
      AppState.MainForm.ProgressStart("Repairing Payroll", cboEm.Items.Count - 1)
      Dim i As Integer
      For i = 0 To cboEm.Items.Count - 1
        AppState.MainForm.ProgressUpdate(i, "")
        ' Uses every employee in the combo, so inactive employees loaded at form start are
        ' repaired too.
        intIdEm = CType(cboEm.Items.Item(i), cListItem).Id
        RepairOneEmployee(intIdEm, intIdCoDed)
      Next
      AppState.MainForm.ProgressEnd()
    End If

    System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

    MessageBox.Show("Payroll records repair complete.", "Payroll Repair Utility", MessageBoxButtons.OK, MessageBoxIcon.Information)
    Me.Close()
  End Sub

  '=========================================================================================
  ' frmUtPyRepairPots.btnClose_Click
  '=========================================================================================
  Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
    Me.Close()
  End Sub

  '=========================================================================================
  ' frmUtPyRepairPots.rdoEMOne_CheckedChanged
  '=========================================================================================
  Private Sub rdoEmOne_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdoEmOne.CheckedChanged
    ' The employee list is only usable when the single-employee option is checked.
    cboEm.Enabled = rdoEmOne.Checked
  End Sub

  '=========================================================================================
  ' frmUtPyRepairPots.rdoItemOne_CheckedChanged
  '=========================================================================================
  Private Sub rdoItemOne_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdoItemOne.CheckedChanged
    cboItem.Enabled = rdoItemOne.Checked
  End Sub

  '=========================================================================================
  ' frmUtPyRepairPots.btnHelp_Click
  '=========================================================================================
  Private Sub btnHelp_Click(sender As Object, e As EventArgs) Handles btnHelp.Click
    ShowHelp()
  End Sub

  '=========================================================================================
  ' frmUtPyRepairPots.frmUtPyRepairPots_HelpRequested
  '=========================================================================================
  Private Sub frmUtPyRepairPots_HelpRequested(sender As Object, hlpev As HelpEventArgs) Handles MyBase.HelpRequested
    ' Marking the event handled keeps the framework's default help handling from also running.
    hlpev.Handled = True
    ShowHelp()
  End Sub

  '=========================================================================================
  ' frmUtPyRepairPots.ShowHelp
  '=========================================================================================
  Private Sub ShowHelp()
    cGen.ShowHelpTopic(AppState.MainForm, "UtPyRepair")
  End Sub

  '=========================================================================================
  ' frmUtPyRepairPots.RepairOneEmployee
  '=========================================================================================
  Private Sub RepairOneEmployee(ByVal intIdEm As Integer, ByVal intIdCoDed As Integer)
    Dim cmdEm As New OleDbCommand
    Dim daEm As OleDbDataAdapter
    Dim drowEm As DataRow
    Dim dtEm As DataTable
    Dim irdr As OleDbDataReader
    ' The arrays are indexed from 1 to intCount, with slot 0 unused, so they hold at most 280
    ' deduction definitions; more rows would overflow them.
    Dim intIdPy, intLc, intQtr, intCount As Integer, intId(280) As Integer
    Dim intType(280) As cEnum.DedCalculation
    ' decRate holds the Rate0 to Rate3 columns per definition. decPot is the running pot total per
    ' definition across this employee's records and starts at zero on each call.
    Dim decRate(280, 3) As Decimal, decWagebase(280) As Decimal, decPot(280) As Decimal
    Dim ptLc As PayCheck, ptLcPrev As PayCheck
    Dim clLc, clLcPrev As Deduction2
    Dim clYTDLcPrev As CompanyDeduction

    cmdEm.Connection = AppState.Company.Connection

    ' fill arrays with relevant cocoded line items 
    If intIdCoDed = 0 Then
      ' process all company paid deduction records 
      cmdEm.CommandText = "SELECT Id, Calculation, Rate0, Rate1, Rate2, Rate3, Wagebase " & _
        "FROM aCoDed WHERE TaxDed = " & CType(cEnum.DedTax.Deduction, Integer) & " AND Payer = " & _
        CType(cEnum.DedPayer.Company, Integer) & " ORDER BY ListPosition"

      ' Selects only deduction-type items paid by the company, in list order.
      irdr = cmdEm.ExecuteReader
      intCount = 0
      Do While irdr.Read()
        intCount += 1
        intId(intCount) = CType(irdr("ID"), Integer)
        intType(intCount) = CType(irdr("Calculation"), cEnum.DedCalculation)
        decRate(intCount, 0) = CType(irdr("Rate0"), Decimal)
        decRate(intCount, 1) = CType(irdr("Rate1"), Decimal)
        decRate(intCount, 2) = CType(irdr("Rate2"), Decimal)
        decRate(intCount, 3) = CType(irdr("Rate3"), Decimal)
        decWagebase(intCount) = CType(irdr("Wagebase"), Decimal)
      Loop
      irdr.Close()
    Else
      ' fill arrays with data for ONLY passed cocoded id 
      cmdEm.CommandText = "SELECT Calculation, Rate0, Rate1, Rate2, Rate3, Wagebase FROM aCoDed WHERE Id = " & intIdCoDed
      irdr = cmdEm.ExecuteReader()
      ' The result of Read is not checked, so an id with no matching row makes the field reads
      ' below fail.
      irdr.Read()
      intCount = 1
      intId(1) = intIdCoDed
      intType(1) = CType(irdr("Calculation"), cEnum.DedCalculation)
      decRate(1, 0) = CType(irdr("Rate0"), Decimal)
      decRate(1, 1) = CType(irdr("Rate1"), Decimal)
      decRate(1, 2) = CType(irdr("Rate2"), Decimal)
      decRate(1, 3) = CType(irdr("Rate3"), Decimal)
      decWagebase(1) = CType(irdr("Wagebase"), Decimal)
      irdr.Close()
    End If

    ' create data adapter of payroll records for passed employee from earliest 
    cmdEm.CommandText = "SELECT Id FROM aPy WHERE Status = " & cEnum.Status.sActive & _
      " AND IdEm = " & intIdEm & " ORDER BY PayDate"
    ' Only record Ids are loaded; each record is then opened through PayCheck, two views per Id.
    daEm = New OleDbDataAdapter
    daEm.SelectCommand = cmdEm
    dtEm = New DataTable
    daEm.Fill(dtEm)

    ' process payroll transactions in date order 
    For Each drowEm In dtEm.Rows
      intIdPy = CType(drowEm("Id"), Integer)
      ptLc = New PayCheck(intIdPy, False)
      ptLcPrev = New PayCheck(intIdPy, True)
      ' The quarter value selects which Rate column applies to special lines, so it must fall
      ' within 0 to 3 to index decRate.
      intQtr = cGen.Quarter(ptLc.PayDate)

      '  repair previous record deduct lines 
      For intLc = 1 To intCount
        ' For every definition, only lines on the Prev view whose IdCoDed matches are changed.
        For Each clLcPrev In ptLcPrev.DeductionItems
          If clLcPrev.IdCoDed = intId(intLc) Then
            '  repair special lines dependent on current period 
            Select Case intType(intLc)
              ' Only these calculation types take their wage base and quarter rate from the
              ' definition; other types keep their stored values.
              Case cEnum.DedCalculation.GrossDollarMatch, cEnum.DedCalculation.AboveBase, cEnum.DedCalculation.EeMaxEerMax
                clLcPrev.Wagebase = decWagebase(intLc)
                clLcPrev.Rate = decRate(intLc, intQtr)
            End Select
            ' repair ytd record 
            For Each clYTDLcPrev In ptLcPrev.DeductionYtdItems
              If clYTDLcPrev.IdCoDed = clLcPrev.IdCoDed Then
                ' The YTD pot is set to the total before this record's own pot is added. With pots
                ' of 10, 15 and 20 on three records, the YTD pots become 0, 10 and 25, and decPot
                ' ends at 45.
                clYTDLcPrev.Pot = decPot(intLc)
                Exit For
              End If
            Next clYTDLcPrev
          End If
        Next clLcPrev
      Next intLc
      '  write repaired line items of previous record 
      ptLcPrev.Calculate(False)

      ' repair current record 
      For intLc = 1 To intCount
        ' This pass runs after ptLcPrev.Calculate(False), so the Pot, Rate and Amount it reads are
        ' the values left after that call on the repaired lines.
        For Each clLc In ptLc.DeductionItems
          If clLc.IdCoDed = intId(intLc) Then
            '  add prev period pot to current 
            For Each clLcPrev In ptLcPrev.DeductionItems
              If clLc.IdCoDed = clLcPrev.IdCoDed Then
                ' Adding here, after the YTD pot was set above, keeps each record's own pot out of
                ' its own year-to-date figure.
                decPot(intLc) += clLcPrev.Pot
                clLc.Pot = clLcPrev.Pot
                '  repair special lines 
                If clLc.Payer = cEnum.DedPayer.Company Then
                  ' Rate and Amount are copied only for company-paid lines; other matching lines
                  ' receive only the pot.
                  clLc.Rate = clLcPrev.Rate
                  clLc.Amount = clLcPrev.Amount
                End If
                Exit For
              End If
            Next clLcPrev
          End If
        Next clLc
      Next intLc
      ' Only the current view is saved. The Prev view is used for the recalculation and the pot,
      ' rate and amount values copied from it.
      ptLc.Save()

    Next drowEm

  End Sub


End Class
End Namespace
