' Schema and data migration steps for a company database, each a shared method that works on an
' open OLE DB connection passed in by the caller. The steps add columns and fill them, drop
' tables, create missing deduction and deposit records, and copy employee deduction rows from one
' deduction to another. Statements sit in Try blocks with empty Catch, so a failure is silent and,
' where blocks are separate, later statements still run. Because ExecuteNonQuery needs an open
' connection, a closed one makes most steps do nothing without any error.
Option Strict Off
Option Explicit On

Imports System.Windows.Forms
Imports RenbeTix.Support

Partial Public Class cDbCompany

  Public Delegate Sub WayPointEventHandler(ByVal ai_Data As Integer)

  'v Changelog

#Region "Version Changes"

  ''' <summary>
  ''' Adds GUID columns to aRc and aCoCmp and gives each existing row its own value. CHAR(36) fits
  ''' Guid.ToString in its default form: 32 hex digits plus 4 hyphens.
  ''' </summary>
  Public Shared Sub Update_08_3_15(ByVal ao_CNN As OleDb.OleDbConnection)
    Dim lo_CMD As OleDb.OleDbCommand, lo_DA As New OleDb.OleDbDataAdapter, lo_Row As DataRow
    Dim lo_DT As New DataTable

    Try
      lo_CMD = New OleDb.OleDbCommand
      lo_CMD.Connection = ao_CNN

      lo_CMD.CommandText = "ALTER TABLE aRc ADD RcGUID CHAR(36)"
      lo_CMD.ExecuteNonQuery()
    Catch ex As Exception
    End Try

    ' Kept apart from the ALTER so the fill still runs when the column already exists; every run
    ' therefore writes fresh GUIDs over any values already there.
    Try
      lo_CMD = New OleDb.OleDbCommand
      lo_CMD.Connection = ao_CNN

      lo_CMD.CommandText = "SELECT Id FROM aRc"
      lo_DA.SelectCommand = lo_CMD

      lo_DA.Fill(lo_DT)

      For Each lo_Row In lo_DT.Rows
        ' One UPDATE per row, each with its own Guid.NewGuid call, so no two rows share a value.
        ' The Id is joined into the SQL text as it stands.
        lo_CMD.CommandText = "UPDATE aRc SET RcGUID = '" & Guid.NewGuid.ToString & "' WHERE Id = " & lo_Row("Id")
        lo_CMD.ExecuteNonQuery()
      Next

    Catch ex As Exception
    End Try

    Try
      lo_CMD = New OleDb.OleDbCommand
      lo_CMD.Connection = ao_CNN

      lo_CMD.CommandText = "ALTER TABLE aCoCmp ADD CmpGUID CHAR(36)"
      lo_CMD.ExecuteNonQuery()
    Catch ex As Exception
    End Try

    Try
      lo_CMD = New OleDb.OleDbCommand
      lo_CMD.Connection = ao_CNN

      lo_CMD.CommandText = "SELECT Id FROM aCoCmp"
      lo_DA.SelectCommand = lo_CMD

      lo_DA.Fill(lo_DT)

      For Each lo_Row In lo_DT.Rows
        lo_CMD.CommandText = "UPDATE aCoCmp SET CmpGUID = '" & Guid.NewGuid.ToString & "' WHERE Id = " & lo_Row("Id")
        lo_CMD.ExecuteNonQuery()
      Next
    Catch ex As Exception
    End Try
  End Sub

  ''' <summary>
  ''' Same add-then-fill pattern as Update_08_3_15, for deductions in aCoDed.
  ''' </summary>
  Public Shared Sub Update_08_3_21(ByVal ao_CNN As OleDb.OleDbConnection)
    Dim lo_CMD As OleDb.OleDbCommand, lo_DA As New OleDb.OleDbDataAdapter, lo_Row As DataRow
    Dim lo_DT As New DataTable

    Try
      lo_CMD = New OleDb.OleDbCommand
      lo_CMD.Connection = ao_CNN

      lo_CMD.CommandText = "ALTER TABLE aCoDed ADD DedGUID CHAR(36)"
      lo_CMD.ExecuteNonQuery()
    Catch ex As Exception
    End Try

    Try
      lo_CMD = New OleDb.OleDbCommand
      lo_CMD.Connection = ao_CNN

      lo_CMD.CommandText = "SELECT Id FROM aCoDed"
      lo_DA.SelectCommand = lo_CMD

      lo_DA.Fill(lo_DT)

      For Each lo_Row In lo_DT.Rows
        lo_CMD.CommandText = "UPDATE aCoDed SET DedGUID = '" & Guid.NewGuid.ToString & "' WHERE Id = " & lo_Row("Id")
        lo_CMD.ExecuteNonQuery()
      Next
    Catch ex As Exception
    End Try
  End Sub

  ''' <summary>
  ''' Adds DDEntryClass and sets it to 1 on every aRc row. The second block runs even when the
  ''' column was already there, so rows edited since then are reset to 1 as well.
  ''' </summary>
  Public Shared Sub Update_08_4_04(ByVal ao_CNN As OleDb.OleDbConnection)
    Dim lo_CMD As OleDb.OleDbCommand

    Try
      lo_CMD = New OleDb.OleDbCommand
      lo_CMD.Connection = ao_CNN

      lo_CMD.CommandText = "ALTER TABLE aRc ADD DDEntryClass INT"
      lo_CMD.ExecuteNonQuery()
    Catch ex As Exception
    End Try

    Try
      lo_CMD = New OleDb.OleDbCommand
      lo_CMD.Connection = ao_CNN

      lo_CMD.CommandText = "UPDATE aRc SET DDEntryClass = " & 1
      lo_CMD.ExecuteNonQuery()
    Catch ex As Exception
    End Try
  End Sub

  ''' <summary>
  ''' Each DROP has its own Try, so a table that is already gone does not stop the remaining drops.
  ''' </summary>
  Public Shared Sub Update_09_Pre2(ByVal ao_CNN As OleDb.OleDbConnection)
    Dim lo_CMD As New OleDb.OleDbCommand

    lo_CMD.Connection = ao_CNN

    Try
      lo_CMD.CommandText = "DROP TABLE aCoInvOpt"
      lo_CMD.ExecuteNonQuery()
    Catch ex As Exception
    End Try

    Try
      lo_CMD.CommandText = "DROP TABLE aCoInvItemSetup"
      lo_CMD.ExecuteNonQuery()
    Catch ex As Exception
    End Try

    Try
      lo_CMD.CommandText = "DROP TABLE aInvoiceItem"
      lo_CMD.ExecuteNonQuery()
    Catch ex As Exception
    End Try

    Try
      lo_CMD.CommandText = "DROP TABLE aInvoice"
      lo_CMD.ExecuteNonQuery()
    Catch ex As Exception
    End Try
  End Sub

  Public Shared Sub Update_09_Pre3(ByVal ao_CNN As OleDb.OleDbConnection)
  End Sub

  ''' <summary>
  ''' Works only for a company that has an NJ FLUTax deduction. It makes sure the NJ UI deposit
  ''' option, deposit line and ERAD liability exist, and resets the ERAD bit in the Flags of three
  ''' deduction anchors. It then gives each employee on the old NJ deduction a matching row under
  ''' ERAD. Everything after the first check shares one Try, so a failure keeps the earlier steps
  ''' and skips the rest.
  ''' </summary>
  Public Shared Sub Update_09_Pre4(ByVal ao_CNN As OleDb.OleDbConnection)
    Dim lo_DA As OleDb.OleDbDataAdapter, lo_CB As OleDb.OleDbCommandBuilder, lo_CMD As OleDb.OleDbCommand
    Dim lo_Row1 As DataRow, lo_Row2 As DataRow, lo_DT1 As DataTable, lo_DT2 As DataTable
    Dim li_IdLANew As Integer, li_IdLAOld As Integer

    Cursor.Current = Cursors.WaitCursor
    Try
      lo_CMD = New OleDb.OleDbCommand
      lo_CMD.Connection = ao_CNN

      lo_CMD.CommandText = "SELECT Count(*) FROM aCoDed WHERE Anchor = " & cEnum.DedAnchor.FLUTax & " AND TaxState = 'NJ'"

      ' With no NJ FLUTax deduction, nothing below runs.
      If CInt(lo_CMD.ExecuteScalar) = 0 Then
        Exit Sub
      End If

      lo_CMD.CommandText = "SELECT Count(*) FROM aCoDpo WHERE Anchor = " & cEnum.DpoAnchor.NJ_UITaxDeposits & " AND TaxState = 'NJ'"
      If CInt(lo_CMD.ExecuteScalar) = 0 Then
        RenbeTix.Database.cDbCompany.AddDepositOptions(ao_CNN, cEnum.DpoAnchor.NJ_UITaxDeposits, "NJ")
      End If

      lo_CMD.CommandText = "SELECT Count(*) FROM aCoDpoLine WHERE Anchor = " & cEnum.DpoLineAnchor.NJ_UITax
      If CInt(lo_CMD.ExecuteScalar) = 0 Then
        RenbeTix.Database.cDbCompany.AddDepositLine(ao_CNN, cEnum.DpoLineAnchor.NJ_UITax, "NJ")
      Else
        ' An existing line is retitled rather than added again, so repeated runs leave exactly one
        ' line with this anchor.
        lo_CMD.CommandText = "UPDATE aCoDpoLine SET Title = 'NJ DI WF HC & FL Tax Deposits' WHERE Anchor = " & cEnum.DpoLineAnchor.NJ_UITax
        lo_CMD.ExecuteNonQuery()
      End If

      lo_CMD.CommandText = "SELECT Count(*) FROM aCoDed WHERE Anchor = " & cEnum.DedAnchor.ERAD
      If CInt(lo_CMD.ExecuteScalar) = 0 Then
        AddLiab(ao_CNN, cEnum.DedAnchor.ERAD)
      End If

      li_IdLAOld = Find_IdCoDed(ao_CNN, cEnum.DedAnchor.FLUTax, "NJ")
      li_IdLANew = Find_IdCoDed(ao_CNN, cEnum.DedAnchor.ERAD, "NJ")

      ' Each row with these anchors has the new ERAD deduction's Id passed to cGen.BitReset
      ' against its own Flags string, and the result is written back to that row.
      ResetDedFlags(lo_CMD, cEnum.DedAnchor.PollutionRemovalTax, li_IdLANew)
      ResetDedFlags(lo_CMD, cEnum.DedAnchor.SUTARA, li_IdLANew)
      ResetDedFlags(lo_CMD, cEnum.DedAnchor.SUTA, li_IdLANew)

      ' The NOT IN filter skips employees who already have a row under ERAD, so running this again
      ' adds no duplicate employee deductions.
      lo_CMD.CommandText = "SELECT * FROM aEmDed WHERE IdCoDed = " & li_IdLAOld & " AND IdEm NOT IN (SELECT IdEm FROM aEmDed WHERE IdCoDed = " & li_IdLANew & ")"
      lo_DA = New OleDb.OleDbDataAdapter
      lo_DA.SelectCommand = lo_CMD
      lo_DT1 = New DataTable
      lo_DA.Fill(lo_DT1)

      ' The single row only supplies the schema. The command builder needs this SELECT to generate
      ' the INSERT, and NewRow needs the column layout.
      lo_CMD.CommandText = "SELECT TOP 1 * FROM aEmDed"
      lo_DA = New OleDb.OleDbDataAdapter
      lo_DA.SelectCommand = lo_CMD
      lo_CB = New OleDb.OleDbCommandBuilder(lo_DA)
      lo_DT2 = New DataTable
      lo_DA.Fill(lo_DT2)

      For Each lo_Row1 In lo_DT1.Rows
        lo_Row2 = lo_DT2.NewRow

        lo_Row2("IdCoDed") = li_IdLANew
        lo_Row2("IdEm") = lo_Row1("IdEm")
        lo_Row2("Flags") = lo_Row1("Flags")
        lo_Row2("Calculation") = lo_Row1("Calculation")
        ' Rate starts at 0 instead of being copied from the old deduction; the other listed fields
        ' carry over unchanged.
        lo_Row2("Rate") = 0
        lo_Row2("Basis") = lo_Row1("Basis")
        lo_Row2("MaritalStatus") = lo_Row1("MaritalStatus")
        lo_Row2("ExemptionsA") = lo_Row1("ExemptionsA")
        lo_Row2("ExemptionsB") = lo_Row1("ExemptionsB")
        lo_Row2("UseCutoff") = lo_Row1("UseCutoff")
        lo_Row2("CarryForward") = lo_Row1("CarryForward")
        lo_Row2("Cutoff") = lo_Row1("Cutoff")

        lo_DT2.Rows.Add(lo_Row2)
      Next

      ' Only the added rows are sent, as INSERTs. The fetched TOP 1 row is unchanged, so it is not
      ' written back.
      lo_DA.Update(lo_DT2)
    Catch ex As Exception
    End Try
  End Sub

  ''' <summary>
  ''' A row without Flags has no bit to reset and is left as it is.
  ''' </summary>
  Private Shared Sub ResetDedFlags(ByVal ao_CMD As OleDb.OleDbCommand, ByVal ai_Anchor As cEnum.DedAnchor, ByVal ai_Bit As Integer)
    Dim lo_DA As New OleDb.OleDbDataAdapter, lo_DT As New DataTable, lo_Row As DataRow

    ' OLE DB binds ? placeholders by position, not by name. This relies on ao_CMD having no
    ' parameters on entry, so @Anchor becomes the first one.
    ao_CMD.CommandText = "SELECT Id, Flags FROM aCoDed WHERE Anchor = ? AND Flags IS NOT NULL"
    ao_CMD.Parameters.AddWithValue("@Anchor", CInt(ai_Anchor))
    lo_DA.SelectCommand = ao_CMD
    lo_DA.Fill(lo_DT)

    ' The first Clear also removes @Anchor. Each UPDATE then has exactly two parameters, in the
    ' order Flags then Id, to match the placeholders.
    ao_CMD.CommandText = "UPDATE aCoDed SET Flags = ? WHERE Id = ?"
    For Each lo_Row In lo_DT.Rows
      ao_CMD.Parameters.Clear()
      ao_CMD.Parameters.AddWithValue("@Flags", cGen.BitReset(CStr(lo_Row("Flags")), ai_Bit))
      ao_CMD.Parameters.AddWithValue("@Id", CInt(lo_Row("Id")))
      ao_CMD.ExecuteNonQuery()
    Next
    ' The caller goes on with this command and SQL that takes no parameters.
    ao_CMD.Parameters.Clear()
  End Sub

  ''' <summary>
  ''' Sets all four rate columns to 0.09 on every ERAD deduction row, whatever their earlier values.
  ''' </summary>
  Public Shared Sub Update_09_1_02(ByVal ao_CNN As OleDb.OleDbConnection)
    Dim lo_CMD As OleDb.OleDbCommand

    Try
      lo_CMD = New OleDb.OleDbCommand
      lo_CMD.Connection = ao_CNN

      lo_CMD.CommandText = _
        "UPDATE aCoDed SET Rate0 = 0.09, Rate1 = 0.09, Rate2 = 0.09, Rate3 = 0.09" & _
        " WHERE Anchor = " & cEnum.DedAnchor.ERAD
      lo_CMD.ExecuteNonQuery()
    Catch ex As Exception
    End Try
  End Sub

  Public Shared Sub Update_09_2_02(ByVal ao_CNN As OleDb.OleDbConnection)
    Dim lo_CMD As OleDb.OleDbCommand

    Try
      lo_CMD = New OleDb.OleDbCommand
      lo_CMD.Connection = ao_CNN

      lo_CMD.CommandText = _
      "SELECT Count(*) FROM aCoDpoLine WHERE " & _
        "Anchor = " & cEnum.DpoLineAnchor.MassachusettsUCTax
      'we re-use MassachusettsUCTax, initialized by 09.0.7.8
      '  to a new unemployment withholding acct
      '  so the acct is typically blank, but it does exist in the database
      If CInt(lo_CMD.ExecuteScalar()) = 0 Then
        ' Added only when no line with this anchor exists, so reruns do not create a second one.
        cDbCompany.AddDepositLine(ao_CNN, cEnum.DpoLineAnchor.MassachusettsUCTax, "**")
      End If
    Catch ex As Exception
    End Try

  End Sub


  ''' <summary>
  ''' Sets PayByJob on each aPy row that has at least one aPyJb row. A pay record with several job
  ''' rows is updated once per row, with the same result.
  ''' </summary>
  Public Shared Sub Update_09_2_04(ByVal ao_CNN As OleDb.OleDbConnection)
    Dim lo_CMD As OleDb.OleDbCommand, lo_DA As OleDb.OleDbDataAdapter, lo_Row As DataRow
    Dim lo_DT As DataTable

    Try
      lo_CMD = New OleDb.OleDbCommand
      lo_CMD.Connection = ao_CNN

      lo_CMD.CommandText = "SELECT IdPy FROM aPyJb"
      lo_DA = New OleDb.OleDbDataAdapter
      lo_DA.SelectCommand = lo_CMD
      lo_DT = New DataTable
      lo_DA.Fill(lo_DT)

      For Each lo_Row In lo_DT.Rows
        ' The inner Try lets one failed UPDATE pass, so the remaining pay records are still
        ' marked.
        Try
          lo_CMD.CommandText = "UPDATE aPy SET PayByJob = True WHERE Id = " & lo_Row.Item("IdPy")
          lo_CMD.ExecuteNonQuery()
        Catch ex As Exception
        End Try
      Next
    Catch ex As Exception
    End Try

  End Sub

#End Region

End Class
