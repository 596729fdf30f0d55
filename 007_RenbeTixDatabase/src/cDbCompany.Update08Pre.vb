Imports RenbeTix.Support

Partial Public Class cDbCompany

#Region " *** Public Functions NOT Requiring Class Instance *** "

#Region " Update_08_Pre "

  ''' <summary>
  ''' Upserts one company-wide report setting, stored with State '**', IdRef 0 and Quarter
  ''' NotApplicable. A Nothing key or value is written as an empty string.
  ''' </summary>
  Private Shared Sub Ov(ByVal fbn_CNN As OleDb.OleDbConnection, ByVal fbo_Identifier As RpIdentifier, ByVal fbp_Key As String, _
                             ByVal fbq_Value As String)
    Dim fbr_CMD As New OleDb.OleDbCommand
    fbr_CMD.Connection = fbn_CNN
    Dim fbs_Id As Int32
    Dim fbt_Ex As Exception
    ' Any exception is caught and rethrown by the Catch below, so callers can tell a
    ' failed write from a successful one.
    Try

      With fbr_CMD
        .CommandText = "SELECT Id FROM aRpSetting WHERE Identifier = " & _
                      CInt(fbo_Identifier) & " AND State = '**' AND IdRef = 0 AND Quarter = " & _
                      CInt(RpQuarter.NotApplicable) & " AND [Key] = ?"
        .Parameters.AddWithValue("@Key", If(fbp_Key, String.Empty))
        ' When no row matches, ExecuteScalar returns Nothing and CInt turns that into 0, so the
        ' insert branch runs.
        fbs_Id = CInt(.ExecuteScalar())
        ' OleDb binds ? placeholders by position, not by name. The lookup's @Key must be
        ' cleared, or it would fill the UPDATE's only placeholder instead of @Value.
        .Parameters.Clear()
        ' If several rows match, ExecuteScalar yields only the first Id, and only that row is
        ' updated.
        If fbs_Id > 0 Then
          .CommandText = "UPDATE aRpSetting SET [Value] = ? WHERE Id =" & fbs_Id
          .Parameters.AddWithValue("@Value", If(fbq_Value, String.Empty))

        Else
          .CommandText = "INSERT INTO aRpSetting (Identifier,State,IdRef,Quarter,[Key],[Value]) VALUES (" & _
                          CInt(fbo_Identifier) & _
                          ",'**',0," & CInt(RpQuarter.NotApplicable) & ",?,?)"
          .Parameters.AddWithValue("@Key", If(fbp_Key, String.Empty))
          .Parameters.AddWithValue("@Value", If(fbq_Value, String.Empty))
        End If
        .ExecuteNonQuery()
      End With

    Catch fbt_Ex
      Throw
    End Try

  End Sub

  ''' <summary>
  ''' This per-state, per-quarter variant always inserts and never looks up first, so calling it
  ''' twice with the same key adds a second row. Failures are passed on to the caller as well.
  ''' </summary>
  Private Shared Sub Ov(ByVal fbn_CNN As OleDb.OleDbConnection, ByVal fbo_Identifier As RpIdentifier, ByVal fbp_Key As String, _
                             ByVal fbq_Value As String, ByVal fawb_Quarter As Int32, ByVal fbr_State As String)
    Dim fqae_CMD As New OleDb.OleDbCommand
    fqae_CMD.Connection = fbn_CNN
    Dim fqaf_Ex As Exception
    Try

      With fqae_CMD
        ' Quarter is concatenated into the text. The parameters must be added as @State, @Key,
        ' @Value to match the order of the three ? placeholders.
        .CommandText = "INSERT INTO aRpSetting (Identifier,State,IdRef,Quarter,[Key],[Value]) VALUES (" & _
                        CInt(fbo_Identifier) & ",?,0," & fawb_Quarter & ",?,?)"
        .Parameters.AddWithValue("@State", If(fbr_State, String.Empty))
        .Parameters.AddWithValue("@Key", If(fbp_Key, String.Empty))
        .Parameters.AddWithValue("@Value", If(fbq_Value, String.Empty))
        .ExecuteNonQuery()
      End With

    Catch fqaf_Ex
      Throw
    End Try

  End Sub

  ''' <summary>
  ''' Adds the Mississippi UIC(R) breakout. Each create is guarded by a count, so running this
  ''' again on an already upgraded database creates nothing new.
  ''' </summary>
  Public Shared Sub Update_08_Pre1(ByVal ao_CNN As OleDb.OleDbConnection)
    System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

    Dim fixz_DAP As OleDb.OleDbDataAdapter
    Dim fiya_CMB As OleDb.OleDbCommandBuilder
    Dim fiyb_CMD As OleDb.OleDbCommand
    Dim fiyc_DTA As DataTable
    Dim fiyd_DTB As DataTable
    Dim fiye_DRW As DataRow
    Dim fiyf_DRW As DataRow
    Dim fiyg_Flags As String
    Dim fiyh_CoDed As Integer
    Dim fiyi_EmDed As Integer

    Try
      fiyb_CMD = New OleDb.OleDbCommand
      fiyb_CMD.Connection = ao_CNN

      ' Everything below is skipped when the company has no Mississippi unemployment deduction.
      fiyb_CMD.CommandText = "SELECT Count(*) FROM aCoDed WHERE Anchor = " & CInt(DedAnchor.ErUnemployment) & _
                              " AND TaxState = 'MS'"
      If CInt(fiyb_CMD.ExecuteScalar()) > 0 Then
        '-- UIC(R) breakouts for Mississippi State...
        fiyb_CMD.CommandText = "SELECT Count(*) FROM aCoDpo WHERE Anchor = " & CInt(DpoAnchor.UicOptions) & _
                                " AND TaxState = 'MS'"
        If CInt(fiyb_CMD.ExecuteScalar()) = 0 Then
          fOvDpo(ao_CNN, DpoAnchor.UicOptions, "MS")
        End If
        ' This count uses the anchor alone, not the state, so any existing row with this anchor
        ' skips the create. The same holds for the other anchor checks in these steps.
        fiyb_CMD.CommandText = "SELECT Count(*) FROM aCoDpoLine WHERE Anchor = " & CInt(DpoLineAnchor.ErUicrZones)
        If CInt(fiyb_CMD.ExecuteScalar()) = 0 Then
          fOvDpoLine(ao_CNN, DpoLineAnchor.ErUicrZones, "MS")
        End If
        fiyb_CMD.CommandText = "SELECT Count(*) FROM aCoDed WHERE Anchor = " & CInt(DedAnchor.ErUnemploymentR)
        If CInt(fiyb_CMD.ExecuteScalar()) = 0 Then
          fCreateCoDed(ao_CNN, DedAnchor.ErUnemploymentR)
        End If

        ' Both Ids are read after the creates, so the new deduction has an Id even on the first
        ' run.
        fiyh_CoDed = fRetCoDedId(ao_CNN, DedAnchor.ErUnemployment, "MS")
        fiyi_EmDed = fRetCoDedId(ao_CNN, DedAnchor.ErUnemploymentR, "MS")

        fiyb_CMD.CommandText = "SELECT Id, Flags FROM aCoDed"
        fixz_DAP = New OleDb.OleDbDataAdapter
        fixz_DAP.SelectCommand = fiyb_CMD
        fiyc_DTA = New DataTable
        fixz_DAP.Fill(fiyc_DTA)

        ' Every company deduction whose Flags carry the unemployment deduction's Id also gets
        ' the new Id set. The breakout then follows each link the unemployment deduction already
        ' has.
        For Each fiye_DRW In fiyc_DTA.Rows
          ' CStr on a NULL Flags throws, which ends the whole step through the outer Catch. Rows
          ' updated before that stay updated, since no transaction is used.
          fiyg_Flags = CStr(fiye_DRW("Flags"))
          If BitCheck(fiyg_Flags, fiyh_CoDed) Then
            fiyg_Flags = BitSet(fiyg_Flags, fiyi_EmDed)
            fiyb_CMD.CommandText = "UPDATE aCoDed SET Flags = '" & fiyg_Flags & "'" & _
                                     " WHERE Id = " & CInt(fiye_DRW("Id"))
            fiyb_CMD.ExecuteNonQuery()
          End If
        Next

        ' Takes an employee's unemployment row only when that employee has no row for the new
        ' deduction yet, so a rerun never copies an employee twice.
        fiyb_CMD.CommandText = "SELECT * FROM aEmDed WHERE IdCoDed = " & fiyh_CoDed & " AND IdEm NOT IN " & _
                               "(SELECT IdEm FROM aEmDed WHERE IdCoDed = " & fiyi_EmDed & ")"
        fixz_DAP = New OleDb.OleDbDataAdapter
        fixz_DAP.SelectCommand = fiyb_CMD
        fiyc_DTA = New DataTable
        fixz_DAP.Fill(fiyc_DTA)

        ' Loads at most one row, only to give the table the aEmDed schema. The command builder
        ' derives its INSERT from this SELECT. The loaded row is never changed, so Update below
        ' only inserts.
        fiyb_CMD.CommandText = "SELECT TOP 1 * FROM aEmDed"
        fixz_DAP = New OleDb.OleDbDataAdapter
        fixz_DAP.SelectCommand = fiyb_CMD
        fiya_CMB = New OleDb.OleDbCommandBuilder(fixz_DAP)
        fiyd_DTB = New DataTable
        fixz_DAP.Fill(fiyd_DTB)

        For Each fiye_DRW In fiyc_DTA.Rows
          ' The new row copies the employee's calculation settings from the unemployment row.
          ' Only IdCoDed and Rate are set here.
          fiyf_DRW = fiyd_DTB.NewRow
          fiyf_DRW.Item("IdCoDed") = fiyi_EmDed
          fiyf_DRW.Item("IdEm") = fiye_DRW.Item("IdEm")
          fiyf_DRW.Item("Flags") = fiye_DRW.Item("Flags")
          fiyf_DRW.Item("Calculation") = fiye_DRW.Item("Calculation")
          fiyf_DRW.Item("Rate") = 0D '-- No Rate is being entered under Company Setup.
          fiyf_DRW.Item("Basis") = fiye_DRW.Item("Basis")
          fiyf_DRW.Item("MaritalStatus") = fiye_DRW.Item("MaritalStatus")
          fiyf_DRW.Item("ExemptionsA") = fiye_DRW.Item("ExemptionsA")
          fiyf_DRW.Item("ExemptionsB") = fiye_DRW.Item("ExemptionsB")
          fiyf_DRW.Item("UseCutoff") = fiye_DRW.Item("UseCutoff")
          fiyf_DRW.Item("CarryForward") = fiye_DRW.Item("CarryForward")
          fiyf_DRW.Item("Cutoff") = fiye_DRW.Item("Cutoff")
          fiyd_DTB.Rows.Add(fiyf_DRW)
        Next
        ' fiyb_CMD is shared by every adapter in this method. Its CommandText must still be the
        ' TOP 1 query when Update runs, because the builder reads the select text at that point
        ' to build the INSERT.
        fixz_DAP.Update(fiyd_DTB)

        ' Runs after the inserts, so the rows just added, whose Flags came from the unemployment
        ' row, also get the new Id set.
        fiyb_CMD.CommandText = "SELECT Id, Flags FROM aEmDed"
        fixz_DAP = New OleDb.OleDbDataAdapter
        fixz_DAP.SelectCommand = fiyb_CMD
        fiya_CMB = New OleDb.OleDbCommandBuilder(fixz_DAP)
        fiyc_DTA = New DataTable
        fixz_DAP.Fill(fiyc_DTA)

        For Each fiye_DRW In fiyc_DTA.Rows
          fiyg_Flags = CStr(fiye_DRW("Flags"))
          If BitCheck(fiyg_Flags, fiyh_CoDed) Then
            fiyg_Flags = BitSet(fiyg_Flags, fiyi_EmDed)
            fiyb_CMD.CommandText = "UPDATE aEmDed SET Flags = '" & fiyg_Flags & "'" & _
                                     " WHERE Id = " & CInt(fiye_DRW("Id"))
            fiyb_CMD.ExecuteNonQuery()
          End If
        Next
      End If

    Catch ex As Exception
      Throw
    End Try

  End Sub

  ''' <summary>
  ''' Idaho gets two breakouts, mandatory and optional. Each is created, linked and copied to
  ''' employees on its own.
  ''' </summary>
  Public Shared Sub Update_08_Pre2(ByVal ao_CNN As OleDb.OleDbConnection)
    System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

    Dim fixz_DAP As OleDb.OleDbDataAdapter
    Dim fiya_CMB As OleDb.OleDbCommandBuilder
    Dim fiyb_CMD As OleDb.OleDbCommand
    Dim fiyc_DTA As DataTable
    Dim fiyd_DTB As DataTable
    Dim fiye_DRW As DataRow
    Dim fiyf_DRW As DataRow
    Dim fiyg_Flags As String
    Dim fiyh_CoDed As Integer
    Dim fiyi_EmDed As Integer
    Dim fiyk_UICr As Integer

    Try
      fiyb_CMD = New OleDb.OleDbCommand
      fiyb_CMD.Connection = ao_CNN

      fiyb_CMD.CommandText = "SELECT Count(*) FROM aCoDed WHERE Anchor = " & CInt(DedAnchor.ErUnemployment) & _
                              " AND TaxState = 'ID'"
      If CInt(fiyb_CMD.ExecuteScalar()) > 0 Then
        '-- UICS breakouts for Idaho State...
        fiyb_CMD.CommandText = "SELECT Count(*) FROM aCoDpo WHERE Anchor = " & CInt(DpoAnchor.UicOptions) & _
                                " AND TaxState = 'ID'"
        If CInt(fiyb_CMD.ExecuteScalar()) = 0 Then
          fOvDpo(ao_CNN, DpoAnchor.UicOptions, "ID")
        End If

        fiyb_CMD.CommandText = "SELECT Count(*) FROM aCoDpoLine WHERE Anchor = " & CInt(DpoLineAnchor.ErUicsMandatory)
        If CInt(fiyb_CMD.ExecuteScalar()) = 0 Then
          fOvDpoLine(ao_CNN, DpoLineAnchor.ErUicsMandatory, "ID")
        End If

        fiyb_CMD.CommandText = "SELECT Count(*) FROM aCoDpoLine WHERE Anchor = " & CInt(DpoLineAnchor.ErUicsOptional)
        If CInt(fiyb_CMD.ExecuteScalar()) = 0 Then
          fOvDpoLine(ao_CNN, DpoLineAnchor.ErUicsOptional, "ID")
        End If

        fiyb_CMD.CommandText = "SELECT Count(*) FROM aCoDed WHERE Anchor = " & CInt(DedAnchor.ErUicsMandatory)
        If CInt(fiyb_CMD.ExecuteScalar()) = 0 Then
          fCreateCoDed(ao_CNN, DedAnchor.ErUicsMandatory)
        End If

        fiyb_CMD.CommandText = "SELECT Count(*) FROM aCoDed WHERE Anchor = " & CInt(DedAnchor.ErUicsOptional)
        If CInt(fiyb_CMD.ExecuteScalar()) = 0 Then
          fCreateCoDed(ao_CNN, DedAnchor.ErUicsOptional)
        End If

        fiyh_CoDed = fRetCoDedId(ao_CNN, DedAnchor.ErUnemployment, "ID")
        fiyi_EmDed = fRetCoDedId(ao_CNN, DedAnchor.ErUicsMandatory, "ID")
        fiyk_UICr = fRetCoDedId(ao_CNN, DedAnchor.ErUicsOptional, "ID")

        fiyb_CMD.CommandText = "SELECT Id, Flags FROM aCoDed"
        fixz_DAP = New OleDb.OleDbDataAdapter
        fixz_DAP.SelectCommand = fiyb_CMD
        fiyc_DTA = New DataTable
        fixz_DAP.Fill(fiyc_DTA)

        For Each fiye_DRW In fiyc_DTA.Rows
          fiyg_Flags = CStr(fiye_DRW("Flags"))
          If BitCheck(fiyg_Flags, fiyh_CoDed) Then
            fiyg_Flags = BitSet(fiyg_Flags, fiyi_EmDed)
            ' Both new Ids are set on the same Flags value before the single UPDATE.
            fiyg_Flags = BitSet(fiyg_Flags, fiyk_UICr)
            fiyb_CMD.CommandText = "UPDATE aCoDed SET Flags = '" & fiyg_Flags & "'" & _
                                     " WHERE Id = " & CInt(fiye_DRW("Id"))
            fiyb_CMD.ExecuteNonQuery()
          End If
        Next

        fiyb_CMD.CommandText = "SELECT * FROM aEmDed WHERE IdCoDed = " & fiyh_CoDed & " AND IdEm NOT IN " & _
                               "(SELECT IdEm FROM aEmDed WHERE IdCoDed = " & fiyi_EmDed & ")"
        fixz_DAP = New OleDb.OleDbDataAdapter
        fixz_DAP.SelectCommand = fiyb_CMD
        fiyc_DTA = New DataTable
        fixz_DAP.Fill(fiyc_DTA)

        fiyb_CMD.CommandText = "SELECT TOP 1 * FROM aEmDed"
        fixz_DAP = New OleDb.OleDbDataAdapter
        fixz_DAP.SelectCommand = fiyb_CMD
        fiya_CMB = New OleDb.OleDbCommandBuilder(fixz_DAP)
        fiyd_DTB = New DataTable
        fixz_DAP.Fill(fiyd_DTB)

        For Each fiye_DRW In fiyc_DTA.Rows
          fiyf_DRW = fiyd_DTB.NewRow
          fiyf_DRW.Item("IdCoDed") = fiyi_EmDed
          fiyf_DRW.Item("IdEm") = fiye_DRW.Item("IdEm")
          fiyf_DRW.Item("Flags") = fiye_DRW.Item("Flags")
          fiyf_DRW.Item("Calculation") = fiye_DRW.Item("Calculation")
          fiyf_DRW.Item("Rate") = 0D '-- No Rate shows up under Employee Setup.
          fiyf_DRW.Item("Basis") = fiye_DRW.Item("Basis")
          fiyf_DRW.Item("MaritalStatus") = fiye_DRW.Item("MaritalStatus")
          fiyf_DRW.Item("ExemptionsA") = fiye_DRW.Item("ExemptionsA")
          fiyf_DRW.Item("ExemptionsB") = fiye_DRW.Item("ExemptionsB")
          fiyf_DRW.Item("UseCutoff") = fiye_DRW.Item("UseCutoff")
          fiyf_DRW.Item("CarryForward") = fiye_DRW.Item("CarryForward")
          fiyf_DRW.Item("Cutoff") = fiye_DRW.Item("Cutoff")
          fiyd_DTB.Rows.Add(fiyf_DRW)
        Next
        fixz_DAP.Update(fiyd_DTB)

        ' The second copy again reads the unemployment rows, not the mandatory rows just added,
        ' and checks against the optional deduction. An employee missing only one of the two
        ' gets just that one.
        fiyb_CMD.CommandText = "SELECT * FROM aEmDed WHERE IdCoDed = " & fiyh_CoDed & " AND IdEm NOT IN " & _
                               "(SELECT IdEm FROM aEmDed WHERE IdCoDed = " & fiyk_UICr & ")"
        fixz_DAP = New OleDb.OleDbDataAdapter
        fixz_DAP.SelectCommand = fiyb_CMD
        fiyc_DTA = New DataTable
        fixz_DAP.Fill(fiyc_DTA)

        ' The shared command is reset to the TOP 1 query here, because the lines above changed
        ' its text for the NOT IN select.
        fiyb_CMD.CommandText = "SELECT TOP 1 * FROM aEmDed"
        fixz_DAP = New OleDb.OleDbDataAdapter
        fixz_DAP.SelectCommand = fiyb_CMD
        fiya_CMB = New OleDb.OleDbCommandBuilder(fixz_DAP)
        fiyd_DTB = New DataTable
        fixz_DAP.Fill(fiyd_DTB)

        For Each fiye_DRW In fiyc_DTA.Rows
          fiyf_DRW = fiyd_DTB.NewRow
          fiyf_DRW.Item("IdCoDed") = fiyk_UICr
          fiyf_DRW.Item("IdEm") = fiye_DRW.Item("IdEm")
          fiyf_DRW.Item("Flags") = fiye_DRW.Item("Flags")
          fiyf_DRW.Item("Calculation") = fiye_DRW.Item("Calculation")
          fiyf_DRW.Item("Rate") = 0D '-- No Rate shows up under Employee Setup.
          fiyf_DRW.Item("Basis") = fiye_DRW.Item("Basis")
          fiyf_DRW.Item("MaritalStatus") = fiye_DRW.Item("MaritalStatus")
          fiyf_DRW.Item("ExemptionsA") = fiye_DRW.Item("ExemptionsA")
          fiyf_DRW.Item("ExemptionsB") = fiye_DRW.Item("ExemptionsB")
          fiyf_DRW.Item("UseCutoff") = fiye_DRW.Item("UseCutoff")
          fiyf_DRW.Item("CarryForward") = fiye_DRW.Item("CarryForward")
          fiyf_DRW.Item("Cutoff") = fiye_DRW.Item("Cutoff")
          fiyd_DTB.Rows.Add(fiyf_DRW)
        Next
        fixz_DAP.Update(fiyd_DTB)

        ' Runs after both inserts, so rows added for either new deduction are covered.
        fiyb_CMD.CommandText = "SELECT Id, Flags FROM aEmDed"
        fixz_DAP = New OleDb.OleDbDataAdapter
        fixz_DAP.SelectCommand = fiyb_CMD
        fiya_CMB = New OleDb.OleDbCommandBuilder(fixz_DAP)
        fiyc_DTA = New DataTable
        fixz_DAP.Fill(fiyc_DTA)

        For Each fiye_DRW In fiyc_DTA.Rows
          fiyg_Flags = CStr(fiye_DRW("Flags"))
          If BitCheck(fiyg_Flags, fiyh_CoDed) Then
            fiyg_Flags = BitSet(fiyg_Flags, fiyi_EmDed)
            fiyg_Flags = BitSet(fiyg_Flags, fiyk_UICr)
            fiyb_CMD.CommandText = "UPDATE aEmDed SET Flags = '" & fiyg_Flags & "'" & _
                                     " WHERE Id = " & CInt(fiye_DRW("Id"))
            fiyb_CMD.ExecuteNonQuery()
          End If
        Next
      End If

    Catch ex As Exception
      Throw
    End Try

  End Sub

  ''' <summary>
  ''' Adds the Maine bonus UIC deduction. The steps are the same as for Mississippi, except that
  ''' new employee rows get a fixed rate.
  ''' </summary>
  Public Shared Sub Update_08_Pre3(ByVal ao_CNN As OleDb.OleDbConnection)
    System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

    Dim fixz_DAP As OleDb.OleDbDataAdapter
    Dim fiya_CMB As OleDb.OleDbCommandBuilder
    Dim fiyb_CMD As OleDb.OleDbCommand
    Dim fiyc_DTA As DataTable
    Dim fiyd_DTB As DataTable
    Dim fiye_DRW As DataRow
    Dim fiyf_DRW As DataRow
    Dim fiyg_Flags As String
    Dim fiyh_CoDed As Integer
    Dim fiyi_EmDed As Integer

    Try
      fiyb_CMD = New OleDb.OleDbCommand
      fiyb_CMD.Connection = ao_CNN

      fiyb_CMD.CommandText = "SELECT Count(*) FROM aCoDed WHERE Anchor = " & CInt(DedAnchor.ErUnemployment) & _
                              " AND TaxState = 'ME'"
      If CInt(fiyb_CMD.ExecuteScalar()) > 0 Then
        '-- UICS breakouts for Maine State...
        fiyb_CMD.CommandText = "SELECT Count(*) FROM aCoDpo WHERE Anchor = " & CInt(DpoAnchor.UicOptions) & _
                                " AND TaxState = 'ME'"
        If CInt(fiyb_CMD.ExecuteScalar()) = 0 Then
          fOvDpo(ao_CNN, DpoAnchor.UicOptions, "ME")
        End If
        fiyb_CMD.CommandText = "SELECT Count(*) FROM aCoDpoLine WHERE Anchor = " & CInt(DpoLineAnchor.UicMeBonusRate)
        If CInt(fiyb_CMD.ExecuteScalar()) = 0 Then
          fOvDpoLine(ao_CNN, DpoLineAnchor.UicMeBonusRate, "ME")
        End If
        fiyb_CMD.CommandText = "SELECT Count(*) FROM aCoDed WHERE Anchor = " & CInt(DedAnchor.BonusUicME)
        If CInt(fiyb_CMD.ExecuteScalar()) = 0 Then
          fCreateCoDed(ao_CNN, DedAnchor.BonusUicME)
        End If

        fiyh_CoDed = fRetCoDedId(ao_CNN, DedAnchor.ErUnemployment, "ME")
        fiyi_EmDed = fRetCoDedId(ao_CNN, DedAnchor.BonusUicME, "ME")

        fiyb_CMD.CommandText = "SELECT Id, Flags FROM aCoDed"
        fixz_DAP = New OleDb.OleDbDataAdapter
        fixz_DAP.SelectCommand = fiyb_CMD
        fiyc_DTA = New DataTable
        fixz_DAP.Fill(fiyc_DTA)

        For Each fiye_DRW In fiyc_DTA.Rows
          fiyg_Flags = CStr(fiye_DRW("Flags"))
          If BitCheck(fiyg_Flags, fiyh_CoDed) Then
            fiyg_Flags = BitSet(fiyg_Flags, fiyi_EmDed)
            fiyb_CMD.CommandText = "UPDATE aCoDed SET Flags = '" & fiyg_Flags & "'" & _
                                     " WHERE Id = " & CInt(fiye_DRW("Id"))
            fiyb_CMD.ExecuteNonQuery()
          End If
        Next

        fiyb_CMD.CommandText = "SELECT * FROM aEmDed WHERE IdCoDed = " & fiyh_CoDed & " AND IdEm NOT IN " & _
                               "(SELECT IdEm FROM aEmDed WHERE IdCoDed = " & fiyi_EmDed & ")"
        fixz_DAP = New OleDb.OleDbDataAdapter
        fixz_DAP.SelectCommand = fiyb_CMD
        fiyc_DTA = New DataTable
        fixz_DAP.Fill(fiyc_DTA)

        fiyb_CMD.CommandText = "SELECT TOP 1 * FROM aEmDed"
        fixz_DAP = New OleDb.OleDbDataAdapter
        fixz_DAP.SelectCommand = fiyb_CMD
        fiya_CMB = New OleDb.OleDbCommandBuilder(fixz_DAP)
        fiyd_DTB = New DataTable
        fixz_DAP.Fill(fiyd_DTB)

        For Each fiye_DRW In fiyc_DTA.Rows
          fiyf_DRW = fiyd_DTB.NewRow
          fiyf_DRW.Item("IdCoDed") = fiyi_EmDed
          fiyf_DRW.Item("IdEm") = fiye_DRW.Item("IdEm")
          fiyf_DRW.Item("Flags") = fiye_DRW.Item("Flags")
          fiyf_DRW.Item("Calculation") = fiye_DRW.Item("Calculation")
          ' Every new Maine employee row gets 0.05 whatever the unemployment row's rate is.
          ' Employees who already have the bonus deduction are excluded by the NOT IN above, so
          ' their rate is left as it is.
          fiyf_DRW.Item("Rate") = 0.05D
          fiyf_DRW.Item("Basis") = fiye_DRW.Item("Basis")
          fiyf_DRW.Item("MaritalStatus") = fiye_DRW.Item("MaritalStatus")
          fiyf_DRW.Item("ExemptionsA") = fiye_DRW.Item("ExemptionsA")
          fiyf_DRW.Item("ExemptionsB") = fiye_DRW.Item("ExemptionsB")
          fiyf_DRW.Item("UseCutoff") = fiye_DRW.Item("UseCutoff")
          fiyf_DRW.Item("CarryForward") = fiye_DRW.Item("CarryForward")
          fiyf_DRW.Item("Cutoff") = fiye_DRW.Item("Cutoff")
          fiyd_DTB.Rows.Add(fiyf_DRW)
        Next
        fixz_DAP.Update(fiyd_DTB)

        fiyb_CMD.CommandText = "SELECT Id, Flags FROM aEmDed"
        fixz_DAP = New OleDb.OleDbDataAdapter
        fixz_DAP.SelectCommand = fiyb_CMD
        fiya_CMB = New OleDb.OleDbCommandBuilder(fixz_DAP)
        fiyc_DTA = New DataTable
        fixz_DAP.Fill(fiyc_DTA)

        For Each fiye_DRW In fiyc_DTA.Rows
          fiyg_Flags = CStr(fiye_DRW("Flags"))
          If BitCheck(fiyg_Flags, fiyh_CoDed) Then
            fiyg_Flags = BitSet(fiyg_Flags, fiyi_EmDed)
            fiyb_CMD.CommandText = "UPDATE aEmDed SET Flags = '" & fiyg_Flags & "'" & _
                                     " WHERE Id = " & CInt(fiye_DRW("Id"))
            fiyb_CMD.ExecuteNonQuery()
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
