' Migrates a company database for three state unemployment breakouts, with small helpers that
' write rows into aRpSetting. Each Update_08_Pre method first checks that the company has an
' employer unemployment deduction for its state. If so, it creates any missing option, option-line
' and deduction records, then looks up the Ids of the old and new deductions. It then marks the
' new deductions in the Flags of rows already marked with the old one, and copies each employee's
' old deduction row under the new Id. Every existence check and copy filter skips work already
' done, so a method can be run again on the same database.
Imports RenbeTix.Support

Partial Public Class cDbCompany

#Region " *** Public Functions NOT Requiring Class Instance *** "

#Region " Update_08_Pre "

  ''' <summary>
  ''' Upserts one company-wide setting row (State '**', IdRef 0, Quarter NotApplicable) keyed by
  ''' Identifier and Key: it looks up the row's Id first, then either updates its Value or inserts a
  ''' new row.
  ''' </summary>
  Private Shared Sub WriteRpSetting(ByVal ao_CNN As OleDb.OleDbConnection, ByVal ae_Identifier As RpIdentifier, ByVal as_Key As String, _
                             ByVal as_Value As String)
    Dim lo_CMD As New OleDb.OleDbCommand
    lo_CMD.Connection = ao_CNN
    Dim li_Id As Int32
    Dim lo_Ex As Exception
    ' Any exception is caught and rethrown by the Catch below, so callers can tell a
    ' failed write from a successful one.
    Try

      With lo_CMD
        ' Identifier, State, IdRef and Quarter are fixed in the text, and only Key is bound, so
        ' one Identifier/Key pair matches at most the row this method itself maintains.
        .CommandText = "SELECT Id FROM aRpSetting WHERE Identifier = " & _
                      CInt(ae_Identifier) & " AND State = '**' AND IdRef = 0 AND Quarter = " & _
                      CInt(RpQuarter.NotApplicable) & " AND [Key] = ?"
        ' OleDb binds "?" markers by position, not by name, so the parameter names are only
        ' labels. A Nothing key is stored and searched as an empty string.
        .Parameters.AddWithValue("@Key", If(as_Key, String.Empty))
        ' ExecuteScalar returns Nothing when no row matches, and CInt(Nothing) is 0, which sends
        ' control to the INSERT branch.
        li_Id = CInt(.ExecuteScalar())
        ' The SELECT's Key parameter must be removed here; otherwise it would stay first in the
        ' list and bind to the first "?" of the next statement.
        .Parameters.Clear()
        If li_Id > 0 Then
          ' For example, a found Id of 17 gives "UPDATE aRpSetting SET [Value] = ? WHERE Id =17",
          ' with the new value as the only parameter.
          .CommandText = "UPDATE aRpSetting SET [Value] = ? WHERE Id =" & li_Id
          .Parameters.AddWithValue("@Value", If(as_Value, String.Empty))

        Else
          ' The two markers take Key then Value in that order, matching the two AddWithValue calls
          ' below.
          .CommandText = "INSERT INTO aRpSetting (Identifier,State,IdRef,Quarter,[Key],[Value]) VALUES (" & _
                          CInt(ae_Identifier) & _
                          ",'**',0," & CInt(RpQuarter.NotApplicable) & ",?,?)"
          .Parameters.AddWithValue("@Key", If(as_Key, String.Empty))
          .Parameters.AddWithValue("@Value", If(as_Value, String.Empty))
        End If
        .ExecuteNonQuery()
      End With

    Catch lo_Ex
      Throw
    End Try

  End Sub

  ''' <summary>
  ''' This per-state, per-quarter variant always inserts and never looks up first, so calling it
  ''' twice with the same key adds a second row. Failures are passed on to the caller as well.
  ''' </summary>
  Private Shared Sub WriteRpSetting(ByVal ao_CNN As OleDb.OleDbConnection, ByVal ae_Identifier As RpIdentifier, ByVal as_Key As String, _
                             ByVal as_Value As String, ByVal ai_Quarter As Int32, ByVal as_State As String)
    Dim lo_CMD As New OleDb.OleDbCommand
    lo_CMD.Connection = ao_CNN
    Dim lo_Ex As Exception
    Try

      With lo_CMD
        ' The Quarter is concatenated as a number, while State, Key and Value are bound in the
        ' order of the three "?" markers.
        .CommandText = "INSERT INTO aRpSetting (Identifier,State,IdRef,Quarter,[Key],[Value]) VALUES (" & _
                        CInt(ae_Identifier) & ",?,0," & ai_Quarter & ",?,?)"
        .Parameters.AddWithValue("@State", If(as_State, String.Empty))
        .Parameters.AddWithValue("@Key", If(as_Key, String.Empty))
        .Parameters.AddWithValue("@Value", If(as_Value, String.Empty))
        .ExecuteNonQuery()
      End With

    Catch lo_Ex
      Throw
    End Try

  End Sub

  ''' <summary>
  ''' Adds the Mississippi UIC(R) deduction next to the existing employer unemployment deduction,
  ''' for companies and employees that already have the latter.
  ''' </summary>
  Public Shared Sub Update_08_Pre1(ByVal ao_CNN As OleDb.OleDbConnection)
    ' Sets the wait cursor on the UI while the migration runs.
    System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

    Dim lo_DAP As OleDb.OleDbDataAdapter
    Dim lo_CMB As OleDb.OleDbCommandBuilder
    Dim lo_CMD As OleDb.OleDbCommand
    Dim lo_DTA As DataTable
    Dim lo_DTB As DataTable
    Dim lo_Row As DataRow
    Dim lo_NewRow As DataRow
    Dim ls_Flags As String
    Dim li_CoDed As Integer
    Dim li_EmDed As Integer

    Try
      lo_CMD = New OleDb.OleDbCommand
      lo_CMD.Connection = ao_CNN

      ' The whole migration is skipped when the company has no employer unemployment deduction
      ' with TaxState 'MS'.
      lo_CMD.CommandText = "SELECT Count(*) FROM aCoDed WHERE Anchor = " & CInt(DedAnchor.ErUnemployment) & _
                              " AND TaxState = 'MS'"
      If CInt(lo_CMD.ExecuteScalar()) > 0 Then
        '-- UIC(R) breakouts for Mississippi State...
        lo_CMD.CommandText = "SELECT Count(*) FROM aCoDpo WHERE Anchor = " & CInt(DpoAnchor.UicOptions) & _
                                " AND TaxState = 'MS'"
        ' Each prerequisite is created only when a count finds none, so running the method again
        ' adds no duplicate option, line or deduction records.
        If CInt(lo_CMD.ExecuteScalar()) = 0 Then
          InsertCoDpo(ao_CNN, DpoAnchor.UicOptions, "MS")
        End If
        lo_CMD.CommandText = "SELECT Count(*) FROM aCoDpoLine WHERE Anchor = " & CInt(DpoLineAnchor.ErUicrZones)
        If CInt(lo_CMD.ExecuteScalar()) = 0 Then
          InsertCoDpoLine(ao_CNN, DpoLineAnchor.ErUicrZones, "MS")
        End If
        lo_CMD.CommandText = "SELECT Count(*) FROM aCoDed WHERE Anchor = " & CInt(DedAnchor.ErUnemploymentR)
        If CInt(lo_CMD.ExecuteScalar()) = 0 Then
          fCreateCoDed(ao_CNN, DedAnchor.ErUnemploymentR)
        End If

        ' These lookups must follow the creation steps above, because the UIC(R) deduction may
        ' have only just been inserted.
        li_CoDed = Find_IdCoDed(ao_CNN, DedAnchor.ErUnemployment, "MS")
        li_EmDed = Find_IdCoDed(ao_CNN, DedAnchor.ErUnemploymentR, "MS")

        lo_CMD.CommandText = "SELECT Id, Flags FROM aCoDed"
        lo_DAP = New OleDb.OleDbDataAdapter
        lo_DAP.SelectCommand = lo_CMD
        lo_DTA = New DataTable
        lo_DAP.Fill(lo_DTA)

        ' Every aCoDed row whose Flags pass BitCheck for the unemployment deduction's Id gets
        ' BitSet applied with the new deduction's Id. Only rows that change are written back, one
        ' UPDATE per row.
        For Each lo_Row In lo_DTA.Rows
          ls_Flags = CStr(lo_Row("Flags"))
          If BitCheck(ls_Flags, li_CoDed) Then
            ls_Flags = BitSet(ls_Flags, li_EmDed)
            lo_CMD.CommandText = "UPDATE aCoDed SET Flags = '" & ls_Flags & "'" & _
                                     " WHERE Id = " & CInt(lo_Row("Id"))
            lo_CMD.ExecuteNonQuery()
          End If
        Next

        ' Selects employees' unemployment deduction rows, excluding employees who already have a
        ' row under the new Id. For example, if employees 5 and 9 both have the old row and 9
        ' already has the new one, only employee 5's row is copied.
        lo_CMD.CommandText = "SELECT * FROM aEmDed WHERE IdCoDed = " & li_CoDed & " AND IdEm NOT IN " & _
                               "(SELECT IdEm FROM aEmDed WHERE IdCoDed = " & li_EmDed & ")"
        lo_DAP = New OleDb.OleDbDataAdapter
        lo_DAP.SelectCommand = lo_CMD
        lo_DTA = New DataTable
        lo_DAP.Fill(lo_DTA)

        ' The TOP 1 fill supplies the aEmDed column schema and gives the command builder a
        ' single-table select to work from. The fetched row stays Unchanged, so Update sends only
        ' the rows added below.
        lo_CMD.CommandText = "SELECT TOP 1 * FROM aEmDed"
        lo_DAP = New OleDb.OleDbDataAdapter
        lo_DAP.SelectCommand = lo_CMD
        lo_CMB = New OleDb.OleDbCommandBuilder(lo_DAP)
        lo_DTB = New DataTable
        lo_DAP.Fill(lo_DTB)

        For Each lo_Row In lo_DTA.Rows
          ' Each copy keeps the employee and all calculation settings of the source row but points
          ' at the new deduction Id.
          lo_NewRow = lo_DTB.NewRow
          lo_NewRow.Item("IdCoDed") = li_EmDed
          lo_NewRow.Item("IdEm") = lo_Row.Item("IdEm")
          lo_NewRow.Item("Flags") = lo_Row.Item("Flags")
          lo_NewRow.Item("Calculation") = lo_Row.Item("Calculation")
          lo_NewRow.Item("Rate") = 0D '-- No Rate is being entered under Company Setup.
          lo_NewRow.Item("Basis") = lo_Row.Item("Basis")
          lo_NewRow.Item("MaritalStatus") = lo_Row.Item("MaritalStatus")
          lo_NewRow.Item("ExemptionsA") = lo_Row.Item("ExemptionsA")
          lo_NewRow.Item("ExemptionsB") = lo_Row.Item("ExemptionsB")
          lo_NewRow.Item("UseCutoff") = lo_Row.Item("UseCutoff")
          lo_NewRow.Item("CarryForward") = lo_Row.Item("CarryForward")
          lo_NewRow.Item("Cutoff") = lo_Row.Item("Cutoff")
          lo_DTB.Rows.Add(lo_NewRow)
        Next
        ' lo_CMD is shared by every adapter in this method. Its CommandText must still be the
        ' TOP 1 query when Update runs, because the builder reads the select text at that point
        ' to build the INSERT.
        lo_DAP.Update(lo_DTB)

        ' Repeats the flag propagation for employee deduction rows, including the copies just
        ' inserted, because this fill runs after the Update.
        lo_CMD.CommandText = "SELECT Id, Flags FROM aEmDed"
        lo_DAP = New OleDb.OleDbDataAdapter
        lo_DAP.SelectCommand = lo_CMD
        lo_CMB = New OleDb.OleDbCommandBuilder(lo_DAP)
        lo_DTA = New DataTable
        lo_DAP.Fill(lo_DTA)

        For Each lo_Row In lo_DTA.Rows
          ls_Flags = CStr(lo_Row("Flags"))
          If BitCheck(ls_Flags, li_CoDed) Then
            ls_Flags = BitSet(ls_Flags, li_EmDed)
            lo_CMD.CommandText = "UPDATE aEmDed SET Flags = '" & ls_Flags & "'" & _
                                     " WHERE Id = " & CInt(lo_Row("Id"))
            lo_CMD.ExecuteNonQuery()
          End If
        Next
      End If

    Catch ex As Exception
      ' Throw rethrows with the original stack trace. No transaction is set on these commands, so
      ' steps already executed stay written when a later one fails.
      Throw
    End Try

  End Sub

  ''' <summary>
  ''' Adds the two Idaho UICS deductions, mandatory and optional, next to the existing employer
  ''' unemployment deduction. It follows the same steps as the Mississippi migration, with a second
  ''' deduction handled alongside the first.
  ''' </summary>
  Public Shared Sub Update_08_Pre2(ByVal ao_CNN As OleDb.OleDbConnection)
    System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

    Dim lo_DAP As OleDb.OleDbDataAdapter
    Dim lo_CMB As OleDb.OleDbCommandBuilder
    Dim lo_CMD As OleDb.OleDbCommand
    Dim lo_DTA As DataTable
    Dim lo_DTB As DataTable
    Dim lo_Row As DataRow
    Dim lo_NewRow As DataRow
    Dim ls_Flags As String
    Dim li_CoDed As Integer
    Dim li_EmDed As Integer
    Dim li_UICr As Integer

    Try
      lo_CMD = New OleDb.OleDbCommand
      lo_CMD.Connection = ao_CNN

      lo_CMD.CommandText = "SELECT Count(*) FROM aCoDed WHERE Anchor = " & CInt(DedAnchor.ErUnemployment) & _
                              " AND TaxState = 'ID'"
      If CInt(lo_CMD.ExecuteScalar()) > 0 Then
        '-- UICS breakouts for Idaho State...
        lo_CMD.CommandText = "SELECT Count(*) FROM aCoDpo WHERE Anchor = " & CInt(DpoAnchor.UicOptions) & _
                                " AND TaxState = 'ID'"
        ' Both option lines and both deductions are checked and created separately, so a database
        ' that already has one of them gets only the missing one.
        If CInt(lo_CMD.ExecuteScalar()) = 0 Then
          InsertCoDpo(ao_CNN, DpoAnchor.UicOptions, "ID")
        End If

        lo_CMD.CommandText = "SELECT Count(*) FROM aCoDpoLine WHERE Anchor = " & CInt(DpoLineAnchor.ErUicsMandatory)
        If CInt(lo_CMD.ExecuteScalar()) = 0 Then
          InsertCoDpoLine(ao_CNN, DpoLineAnchor.ErUicsMandatory, "ID")
        End If

        lo_CMD.CommandText = "SELECT Count(*) FROM aCoDpoLine WHERE Anchor = " & CInt(DpoLineAnchor.ErUicsOptional)
        If CInt(lo_CMD.ExecuteScalar()) = 0 Then
          InsertCoDpoLine(ao_CNN, DpoLineAnchor.ErUicsOptional, "ID")
        End If

        lo_CMD.CommandText = "SELECT Count(*) FROM aCoDed WHERE Anchor = " & CInt(DedAnchor.ErUicsMandatory)
        If CInt(lo_CMD.ExecuteScalar()) = 0 Then
          fCreateCoDed(ao_CNN, DedAnchor.ErUicsMandatory)
        End If

        lo_CMD.CommandText = "SELECT Count(*) FROM aCoDed WHERE Anchor = " & CInt(DedAnchor.ErUicsOptional)
        If CInt(lo_CMD.ExecuteScalar()) = 0 Then
          fCreateCoDed(ao_CNN, DedAnchor.ErUicsOptional)
        End If

        ' li_EmDed holds the mandatory deduction's Id and li_UICr the optional one's; both are
        ' used in every later step.
        li_CoDed = Find_IdCoDed(ao_CNN, DedAnchor.ErUnemployment, "ID")
        li_EmDed = Find_IdCoDed(ao_CNN, DedAnchor.ErUicsMandatory, "ID")
        li_UICr = Find_IdCoDed(ao_CNN, DedAnchor.ErUicsOptional, "ID")

        lo_CMD.CommandText = "SELECT Id, Flags FROM aCoDed"
        lo_DAP = New OleDb.OleDbDataAdapter
        lo_DAP.SelectCommand = lo_CMD
        lo_DTA = New DataTable
        lo_DAP.Fill(lo_DTA)

        For Each lo_Row In lo_DTA.Rows
          ls_Flags = CStr(lo_Row("Flags"))
          ' A single UPDATE per matching row sets both new bits, so each row ends up marked with
          ' both UICS deductions.
          If BitCheck(ls_Flags, li_CoDed) Then
            ls_Flags = BitSet(ls_Flags, li_EmDed)
            ls_Flags = BitSet(ls_Flags, li_UICr)
            lo_CMD.CommandText = "UPDATE aCoDed SET Flags = '" & ls_Flags & "'" & _
                                     " WHERE Id = " & CInt(lo_Row("Id"))
            lo_CMD.ExecuteNonQuery()
          End If
        Next

        ' The first copy pass excludes only employees who already have the mandatory deduction;
        ' the optional deduction is handled by its own pass below.
        lo_CMD.CommandText = "SELECT * FROM aEmDed WHERE IdCoDed = " & li_CoDed & " AND IdEm NOT IN " & _
                               "(SELECT IdEm FROM aEmDed WHERE IdCoDed = " & li_EmDed & ")"
        lo_DAP = New OleDb.OleDbDataAdapter
        lo_DAP.SelectCommand = lo_CMD
        lo_DTA = New DataTable
        lo_DAP.Fill(lo_DTA)

        lo_CMD.CommandText = "SELECT TOP 1 * FROM aEmDed"
        lo_DAP = New OleDb.OleDbDataAdapter
        lo_DAP.SelectCommand = lo_CMD
        lo_CMB = New OleDb.OleDbCommandBuilder(lo_DAP)
        lo_DTB = New DataTable
        lo_DAP.Fill(lo_DTB)

        For Each lo_Row In lo_DTA.Rows
          lo_NewRow = lo_DTB.NewRow
          lo_NewRow.Item("IdCoDed") = li_EmDed
          lo_NewRow.Item("IdEm") = lo_Row.Item("IdEm")
          lo_NewRow.Item("Flags") = lo_Row.Item("Flags")
          lo_NewRow.Item("Calculation") = lo_Row.Item("Calculation")
          lo_NewRow.Item("Rate") = 0D '-- No Rate shows up under Employee Setup.
          lo_NewRow.Item("Basis") = lo_Row.Item("Basis")
          lo_NewRow.Item("MaritalStatus") = lo_Row.Item("MaritalStatus")
          lo_NewRow.Item("ExemptionsA") = lo_Row.Item("ExemptionsA")
          lo_NewRow.Item("ExemptionsB") = lo_Row.Item("ExemptionsB")
          lo_NewRow.Item("UseCutoff") = lo_Row.Item("UseCutoff")
          lo_NewRow.Item("CarryForward") = lo_Row.Item("CarryForward")
          lo_NewRow.Item("Cutoff") = lo_Row.Item("Cutoff")
          lo_DTB.Rows.Add(lo_NewRow)
        Next
        lo_DAP.Update(lo_DTB)

        ' This second pass filters against the optional deduction's Id, so an employee who already
        ' has the mandatory row but not the optional one still gets an optional copy.
        lo_CMD.CommandText = "SELECT * FROM aEmDed WHERE IdCoDed = " & li_CoDed & " AND IdEm NOT IN " & _
                               "(SELECT IdEm FROM aEmDed WHERE IdCoDed = " & li_UICr & ")"
        lo_DAP = New OleDb.OleDbDataAdapter
        lo_DAP.SelectCommand = lo_CMD
        lo_DTA = New DataTable
        lo_DAP.Fill(lo_DTA)

        ' A fresh TOP 1 table and builder are needed, because the previous table still holds its
        ' rows, now accepted, after the first Update.
        lo_CMD.CommandText = "SELECT TOP 1 * FROM aEmDed"
        lo_DAP = New OleDb.OleDbDataAdapter
        lo_DAP.SelectCommand = lo_CMD
        lo_CMB = New OleDb.OleDbCommandBuilder(lo_DAP)
        lo_DTB = New DataTable
        lo_DAP.Fill(lo_DTB)

        For Each lo_Row In lo_DTA.Rows
          lo_NewRow = lo_DTB.NewRow
          ' Same column copy as the first pass, but under the optional deduction's Id.
          lo_NewRow.Item("IdCoDed") = li_UICr
          lo_NewRow.Item("IdEm") = lo_Row.Item("IdEm")
          lo_NewRow.Item("Flags") = lo_Row.Item("Flags")
          lo_NewRow.Item("Calculation") = lo_Row.Item("Calculation")
          lo_NewRow.Item("Rate") = 0D '-- No Rate shows up under Employee Setup.
          lo_NewRow.Item("Basis") = lo_Row.Item("Basis")
          lo_NewRow.Item("MaritalStatus") = lo_Row.Item("MaritalStatus")
          lo_NewRow.Item("ExemptionsA") = lo_Row.Item("ExemptionsA")
          lo_NewRow.Item("ExemptionsB") = lo_Row.Item("ExemptionsB")
          lo_NewRow.Item("UseCutoff") = lo_Row.Item("UseCutoff")
          lo_NewRow.Item("CarryForward") = lo_Row.Item("CarryForward")
          lo_NewRow.Item("Cutoff") = lo_Row.Item("Cutoff")
          lo_DTB.Rows.Add(lo_NewRow)
        Next
        lo_DAP.Update(lo_DTB)

        ' Runs after both copy passes, so the new employee rows also get both bits wherever their
        ' copied Flags carry the unemployment deduction's bit.
        lo_CMD.CommandText = "SELECT Id, Flags FROM aEmDed"
        lo_DAP = New OleDb.OleDbDataAdapter
        lo_DAP.SelectCommand = lo_CMD
        lo_CMB = New OleDb.OleDbCommandBuilder(lo_DAP)
        lo_DTA = New DataTable
        lo_DAP.Fill(lo_DTA)

        For Each lo_Row In lo_DTA.Rows
          ls_Flags = CStr(lo_Row("Flags"))
          If BitCheck(ls_Flags, li_CoDed) Then
            ls_Flags = BitSet(ls_Flags, li_EmDed)
            ls_Flags = BitSet(ls_Flags, li_UICr)
            lo_CMD.CommandText = "UPDATE aEmDed SET Flags = '" & ls_Flags & "'" & _
                                     " WHERE Id = " & CInt(lo_Row("Id"))
            lo_CMD.ExecuteNonQuery()
          End If
        Next
      End If

    Catch ex As Exception
      Throw
    End Try

  End Sub

  ''' <summary>
  ''' Adds the Maine bonus UIC deduction next to the existing employer unemployment deduction,
  ''' following the same check, create, flag and copy steps as the other two migrations.
  ''' </summary>
  Public Shared Sub Update_08_Pre3(ByVal ao_CNN As OleDb.OleDbConnection)
    System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

    Dim lo_DAP As OleDb.OleDbDataAdapter
    Dim lo_CMB As OleDb.OleDbCommandBuilder
    Dim lo_CMD As OleDb.OleDbCommand
    Dim lo_DTA As DataTable
    Dim lo_DTB As DataTable
    Dim lo_Row As DataRow
    Dim lo_NewRow As DataRow
    Dim ls_Flags As String
    Dim li_CoDed As Integer
    Dim li_EmDed As Integer

    Try
      lo_CMD = New OleDb.OleDbCommand
      lo_CMD.Connection = ao_CNN

      lo_CMD.CommandText = "SELECT Count(*) FROM aCoDed WHERE Anchor = " & CInt(DedAnchor.ErUnemployment) & _
                              " AND TaxState = 'ME'"
      ' The whole migration is skipped when no employer unemployment deduction with TaxState 'ME'
      ' exists.
      If CInt(lo_CMD.ExecuteScalar()) > 0 Then
        '-- UICS breakouts for Maine State...
        lo_CMD.CommandText = "SELECT Count(*) FROM aCoDpo WHERE Anchor = " & CInt(DpoAnchor.UicOptions) & _
                                " AND TaxState = 'ME'"
        If CInt(lo_CMD.ExecuteScalar()) = 0 Then
          InsertCoDpo(ao_CNN, DpoAnchor.UicOptions, "ME")
        End If
        lo_CMD.CommandText = "SELECT Count(*) FROM aCoDpoLine WHERE Anchor = " & CInt(DpoLineAnchor.UicMeBonusRate)
        If CInt(lo_CMD.ExecuteScalar()) = 0 Then
          InsertCoDpoLine(ao_CNN, DpoLineAnchor.UicMeBonusRate, "ME")
        End If
        lo_CMD.CommandText = "SELECT Count(*) FROM aCoDed WHERE Anchor = " & CInt(DedAnchor.BonusUicME)
        If CInt(lo_CMD.ExecuteScalar()) = 0 Then
          fCreateCoDed(ao_CNN, DedAnchor.BonusUicME)
        End If

        ' The bonus deduction's Id is looked up after its possible creation above, so it can be
        ' found even on a first run.
        li_CoDed = Find_IdCoDed(ao_CNN, DedAnchor.ErUnemployment, "ME")
        li_EmDed = Find_IdCoDed(ao_CNN, DedAnchor.BonusUicME, "ME")

        lo_CMD.CommandText = "SELECT Id, Flags FROM aCoDed"
        lo_DAP = New OleDb.OleDbDataAdapter
        lo_DAP.SelectCommand = lo_CMD
        lo_DTA = New DataTable
        lo_DAP.Fill(lo_DTA)

        For Each lo_Row In lo_DTA.Rows
          ls_Flags = CStr(lo_Row("Flags"))
          If BitCheck(ls_Flags, li_CoDed) Then
            ls_Flags = BitSet(ls_Flags, li_EmDed)
            lo_CMD.CommandText = "UPDATE aCoDed SET Flags = '" & ls_Flags & "'" & _
                                     " WHERE Id = " & CInt(lo_Row("Id"))
            lo_CMD.ExecuteNonQuery()
          End If
        Next

        ' Excludes employees who already have the bonus deduction, so a second run inserts nothing
        ' for them.
        lo_CMD.CommandText = "SELECT * FROM aEmDed WHERE IdCoDed = " & li_CoDed & " AND IdEm NOT IN " & _
                               "(SELECT IdEm FROM aEmDed WHERE IdCoDed = " & li_EmDed & ")"
        lo_DAP = New OleDb.OleDbDataAdapter
        lo_DAP.SelectCommand = lo_CMD
        lo_DTA = New DataTable
        lo_DAP.Fill(lo_DTA)

        lo_CMD.CommandText = "SELECT TOP 1 * FROM aEmDed"
        lo_DAP = New OleDb.OleDbDataAdapter
        lo_DAP.SelectCommand = lo_CMD
        lo_CMB = New OleDb.OleDbCommandBuilder(lo_DAP)
        lo_DTB = New DataTable
        lo_DAP.Fill(lo_DTB)

        For Each lo_Row In lo_DTA.Rows
          lo_NewRow = lo_DTB.NewRow
          lo_NewRow.Item("IdCoDed") = li_EmDed
          lo_NewRow.Item("IdEm") = lo_Row.Item("IdEm")
          lo_NewRow.Item("Flags") = lo_Row.Item("Flags")
          lo_NewRow.Item("Calculation") = lo_Row.Item("Calculation")
          ' Unlike the Mississippi and Idaho copies, which set Rate to 0, each bonus row is
          ' created with a fixed rate of 0.05. All other columns come from the employee's
          ' unemployment row.
          lo_NewRow.Item("Rate") = 0.05D
          lo_NewRow.Item("Basis") = lo_Row.Item("Basis")
          lo_NewRow.Item("MaritalStatus") = lo_Row.Item("MaritalStatus")
          lo_NewRow.Item("ExemptionsA") = lo_Row.Item("ExemptionsA")
          lo_NewRow.Item("ExemptionsB") = lo_Row.Item("ExemptionsB")
          lo_NewRow.Item("UseCutoff") = lo_Row.Item("UseCutoff")
          lo_NewRow.Item("CarryForward") = lo_Row.Item("CarryForward")
          lo_NewRow.Item("Cutoff") = lo_Row.Item("Cutoff")
          lo_DTB.Rows.Add(lo_NewRow)
        Next
        lo_DAP.Update(lo_DTB)

        ' Last step: employee deduction rows carrying the unemployment deduction's bit also get
        ' the bonus deduction's bit, including the rows inserted above.
        lo_CMD.CommandText = "SELECT Id, Flags FROM aEmDed"
        lo_DAP = New OleDb.OleDbDataAdapter
        lo_DAP.SelectCommand = lo_CMD
        lo_CMB = New OleDb.OleDbCommandBuilder(lo_DAP)
        lo_DTA = New DataTable
        lo_DAP.Fill(lo_DTA)

        For Each lo_Row In lo_DTA.Rows
          ls_Flags = CStr(lo_Row("Flags"))
          If BitCheck(ls_Flags, li_CoDed) Then
            ls_Flags = BitSet(ls_Flags, li_EmDed)
            lo_CMD.CommandText = "UPDATE aEmDed SET Flags = '" & ls_Flags & "'" & _
                                     " WHERE Id = " & CInt(lo_Row("Id"))
            lo_CMD.ExecuteNonQuery()
          End If
        Next
      End If

    Catch ex As Exception
      Throw
    End Try

  End Sub

#End Region

#End Region  '*** Public Functions NOT Requiring Class Instance ***

End Class
