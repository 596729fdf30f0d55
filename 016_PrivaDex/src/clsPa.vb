' Models one pay record (an aPa row) together with its component, tax, direct-deposit and job
' child lists, built either from an aRc row during a check run or from a saved aPa row. GetYTD
' sums earlier Active records for the same IdRc up to the pay date, and Calculate uses those sums
' to cap taxes while it derives gross pay, tax amounts, net pay and the split across direct
' deposits. Save writes the header row first and then each child with the header's Id. The void,
' modify and delete methods set a status that steers Save into updating the stored row in place or
' superseding it with a new one. Every command runs on the shared go_Company connection.
Option Strict On
Option Explicit On

Imports System.Data.OleDb
Imports PrivaDex.RenbeTix.Support

Friend Class clsPa

  ''' <summary>
  ''' Database Id of the aPa row; 0 means not yet saved, which makes Save insert a new row and then
  ''' read back its identity.
  ''' </summary>
  Private mi_Id As Integer
  Private mi_IdRc As Integer
  Private mi_IdDp As Integer
  Private mi_IdCkAct As Integer
  Private mi_IdUser As Integer
  Private me_FormType As cEnum.Form1099Type
  Private mb_PayByJob As Boolean
  Private me_Status As cEnum.Status
  Private md_PayDate As Date
  ''' <summary>
  ''' -1 means no check number has been assigned; ModifyText treats any value of 0 or more as
  ''' assigned.
  ''' </summary>
  Private mi_CheckNumber As Integer
  Private mb_Cleared As Boolean
  Private md_BeginDate As Date
  Private md_EndDate As Date
  Private me_Frequency As cEnum.Frequency
  Private mc_GrossPay As Decimal
  Private mc_DDAmount As Decimal
  Private mc_NetPay As Decimal
  ''' <summary>
  ''' Bit string that this class reads and changes only through cGen.BitCheck, BitSet, BitReset and
  ''' BitSetAs; new records start as "00".
  ''' </summary>
  Private ms_Switches As String
  ''' <summary>
  ''' Child lists hold clsPaCmp, clsPaTax and clsPaDD objects in ListPosition order with a 1-based
  ''' Index; the YTD lists are filled by GetYTD and the job list by LoadJobs.
  ''' </summary>
  Private mo_CmpAL As New ArrayList
  Private mo_TaxAL As New ArrayList
  Private mo_DDAL As New ArrayList
  Private mo_CmpYTDAL As New ArrayList
  Private mo_TaxYTDAL As New ArrayList
  Private mo_JbAL As New ArrayList
  ''' <summary>
  ''' Set once LoadJobs has filled mo_JbAL, so later calls neither reload nor duplicate the jobs.
  ''' </summary>
  Private mb_JobsLoaded As Boolean
  ''' <summary>
  ''' Federal pot and amount totals built in Calculate's first tax pass and handed to the state tax
  ''' calculation.
  ''' </summary>
  Private mc_FedPot As Decimal
  Private mc_FedAmount As Decimal
  Private mc_Hours As Decimal
  ''' <summary>
  ''' Values for the superseded record, set through the write-only VoidCheckNumber and VoidSwitches
  ''' properties or copied in VoidOnly, and consumed by Save.
  ''' </summary>
  Private mi_VoidCheckNumber As Integer
  Private ms_VoidSwitches As String

  ''' <summary>
  ''' Builds an unsaved pay record for the given pay period from the aRc row ai_IdRc. Header
  ''' settings come from that row, and the current user becomes IdUser. The component, tax and
  ''' active direct-deposit rows linked to it become the child lists, each numbered from 1. Taxes
  ''' receive the pay date's quarter from cGen.Quarter. YTD totals are always loaded, so Calculate
  ''' can apply cutoffs straight away.
  ''' </summary>
  Public Sub New(ByVal ad_PayDate As Date, ByVal ad_BeginDate As Date, _
          ByVal ad_EndDate As Date, ByVal ai_IdRc As Integer)

    'this object is created while running a check run

    Dim lo_Cmd As OleDbCommand
    Dim lo_DA As OleDbDataAdapter
    Dim lo_DR As OleDbDataReader
    Dim li_Count As Integer
    Dim li_Quarter As Integer

    li_Quarter = cGen.Quarter(ad_PayDate)

    'defaults
    mi_Id = 0
    me_Status = cEnum.Status.Active
    ' -1 and "00" mark a record that has no check number and no switches set.
    mi_CheckNumber = -1
    mb_Cleared = False
    mc_GrossPay = 0
    mc_DDAmount = 0
    mc_NetPay = 0
    ms_Switches = "00"

    mi_IdRc = ai_IdRc
    md_PayDate = ad_PayDate
    md_BeginDate = ad_BeginDate
    md_EndDate = ad_EndDate
    lo_Cmd = New OleDbCommand
    lo_Cmd.Connection = go_Company.Connection
    lo_Cmd.CommandText = "SELECT IdDp, IdCkAct, PayByJob, FormType, Frequency " & _
            "FROM aRc " & _
            "WHERE Id = " & CStr(ai_IdRc)
    lo_DR = lo_Cmd.ExecuteReader

    Try
      ' The Read result is not tested, so the aRc row must exist or the Item reads below fail.
      lo_DR.Read()
      mi_IdDp = CInt(lo_DR.Item("IdDp"))
      mi_IdCkAct = CInt(lo_DR.Item("IdCkAct"))
      mi_IdUser = go_User.Id
      me_FormType = CType(lo_DR.Item("FormType"), cEnum.Form1099Type)
      mb_PayByJob = CBool(lo_DR.Item("PayByJob"))
      me_Frequency = CType(lo_DR.Item("Frequency"), cEnum.Frequency)

    Finally
      lo_DR.Close()
    End Try

    'set up the component elements
    lo_Cmd.CommandText = "SELECT aRcCmp.Id " & _
            "FROM aCoCmp INNER JOIN aRcCmp ON aCoCmp.Id = aRcCmp.IdCoCmp " & _
            "WHERE IdRc = " & CStr(mi_IdRc) & _
            " ORDER BY aCoCmp.ListPosition;"
    lo_DA = New OleDbDataAdapter
    lo_DA.SelectCommand = lo_Cmd
    Dim lo_Cmp As clsPaCmp
    Dim lo_DD As clsPaDD
    Dim lo_Tax As clsPaTax
    Dim lo_DT As New DataTable
    Dim lo_DRow As DataRow

    ' Rows come ordered by the company component's ListPosition, so Index follows display order;
    ' for example, the third row gets Index 3.
    lo_DA.Fill(lo_DT)
    li_Count = 0
    For Each lo_DRow In lo_DT.Rows
      li_Count += 1
      lo_Cmp = New clsPaCmp(CInt(lo_DRow.Item("Id")), True)
      lo_Cmp.Index = li_Count
      mo_CmpAL.Add(lo_Cmp)
    Next

    lo_Cmd.CommandText = "SELECT aRcTax.Id " & _
            "FROM aCoTax INNER JOIN aRcTax ON aCoTax.Id = aRcTax.IdCoTax " & _
            "WHERE IdRc = " & CStr(mi_IdRc) & _
            " ORDER BY aCoTax.ListPosition;"
    lo_DA = New OleDbDataAdapter
    lo_DA.SelectCommand = lo_Cmd

    lo_DT = New DataTable
    lo_DA.Fill(lo_DT)
    li_Count = 0
    For Each lo_DRow In lo_DT.Rows
      li_Count += 1
      lo_Tax = New clsPaTax(CInt(lo_DRow.Item("Id")), li_Quarter)
      lo_Tax.Index = li_Count
      mo_TaxAL.Add(lo_Tax)
    Next

    lo_Cmd.CommandText = "SELECT Id " & _
            "FROM aRcDD WHERE IdRc = " & CStr(mi_IdRc) & " AND IsActive <> 0 " & _
            "ORDER BY ListPosition"
    lo_DA = New OleDbDataAdapter
    lo_DA.SelectCommand = lo_Cmd

    lo_DT = New DataTable
    lo_DA.Fill(lo_DT)
    li_Count = 0
    ' Only active direct-deposit rows are copied, and the running count is passed to clsPaDD as
    ' well as set as Index.
    For Each lo_DRow In lo_DT.Rows
      li_Count += 1
      lo_DD = New clsPaDD(CInt(lo_DRow.Item("Id")), li_Count)
      lo_DD.Index = li_Count
      mo_DDAL.Add(lo_DD)
    Next

    ' Runs last because mi_IdRc and md_PayDate, both set above, filter the YTD queries.
    Call GetYTD()

  End Sub

  ''' <summary>
  ''' Loads a saved aPa row and its child rows by IdPa, and the children use their one-argument
  ''' constructors. ab_GetYTD lets callers skip the two YTD queries when totals are not needed.
  ''' </summary>
  Public Sub New(ByVal ai_Id As Integer, ByVal ab_GetYTD As Boolean)

    Dim lo_Cmd As OleDbCommand
    Dim lo_DA As OleDbDataAdapter
    Dim lo_DR As OleDbDataReader
    Dim li_Count As Integer
    Dim ls_SQL As String

    lo_Cmd = New OleDbCommand
    lo_Cmd.Connection = go_Company.Connection

    lo_Cmd.CommandText = "SELECT * " & _
            "FROM aPa " & _
            "WHERE Id = " & CStr(ai_Id)
    lo_DR = lo_Cmd.ExecuteReader

    Try
      ' As in the check-run constructor, the row for ai_Id must exist before the Item reads.
      lo_DR.Read()
      mi_Id = CInt(lo_DR.Item("Id"))
      mi_IdRc = CInt(lo_DR.Item("IdRc"))
      mi_IdDp = CInt(lo_DR.Item("IdDp"))
      mi_IdCkAct = CInt(lo_DR.Item("IdCkAct"))
      mi_IdUser = CInt(lo_DR.Item("IdUser"))
      me_FormType = CType(lo_DR.Item("FormType"), cEnum.Form1099Type)
      mb_PayByJob = CBool(lo_DR.Item("PayByJob"))
      me_Status = CType(lo_DR.Item("Status"), cEnum.Status)
      mc_GrossPay = CDec(lo_DR.Item("GrossPay"))
      mc_DDAmount = CDec(lo_DR.Item("DDAmount"))
      mc_NetPay = CDec(lo_DR.Item("NetPay"))
      md_PayDate = CDate(lo_DR.Item("PayDate"))
      mi_CheckNumber = CInt(lo_DR.Item("CheckNumber"))
      mb_Cleared = CBool(lo_DR.Item("Cleared"))
      md_BeginDate = CDate(lo_DR.Item("BeginDate"))
      md_EndDate = CDate(lo_DR.Item("EndDate"))
      me_Frequency = CType(lo_DR.Item("Frequency"), cEnum.Frequency)
      ms_Switches = CStr(lo_DR.Item("Switches"))

    Finally
      lo_DR.Close()
    End Try

    '==========================================================================
    'set up the component elements
    lo_Cmd.CommandText = "SELECT aPaCmp.Id " & _
            "FROM aCoCmp INNER JOIN aPaCmp ON aCoCmp.Id = aPaCmp.IdCoCmp " & _
            "WHERE IdPa = " & CStr(mi_Id) & _
            " ORDER BY aCoCmp.ListPosition;"
    lo_DA = New OleDbDataAdapter
    lo_DA.SelectCommand = lo_Cmd
    Dim lo_Cmp As clsPaCmp
    Dim lo_DD As clsPaDD
    Dim lo_Tax As clsPaTax
    Dim lo_DT As New DataTable
    Dim lo_DRow As DataRow

    lo_DA.Fill(lo_DT)
    li_Count = 0
    For Each lo_DRow In lo_DT.Rows
      li_Count += 1
      lo_Cmp = New clsPaCmp(CInt(lo_DRow.Item("Id")))
      lo_Cmp.Index = li_Count
      mo_CmpAL.Add(lo_Cmp)
    Next

    '==========================================================================
    'set up the tax elements
    lo_Cmd.CommandText = "SELECT aPaTax.Id " & _
            "FROM aCoTax INNER JOIN aPaTax ON aCoTax.Id = aPaTax.IdCoTax " & _
            "WHERE IdPa = " & CStr(mi_Id) & _
            " ORDER BY aCoTax.ListPosition;"
    lo_DA = New OleDbDataAdapter
    lo_DA.SelectCommand = lo_Cmd

    lo_DT = New DataTable
    lo_DA.Fill(lo_DT)
    li_Count = 0
    For Each lo_DRow In lo_DT.Rows
      li_Count += 1
      lo_Tax = New clsPaTax(CInt(lo_DRow.Item("Id")))
      lo_Tax.Index = li_Count
      mo_TaxAL.Add(lo_Tax)
    Next

    '==========================================================================
    'set up the DD elements
    ls_SQL = "SELECT Id " & _
            "FROM aPaDD " & _
            "WHERE IdPa = " & CStr(mi_Id) & _
            " ORDER BY ListPosition"
    lo_DA = New OleDbDataAdapter
    lo_DA.SelectCommand = New OleDbCommand(ls_SQL, go_Company.Connection)

    lo_DT = New DataTable
    lo_DA.Fill(lo_DT)
    li_Count = 0
    For Each lo_DRow In lo_DT.Rows
      li_Count += 1
      lo_DD = New clsPaDD(CInt(lo_DRow.Item("Id")))
      lo_DD.Index = li_Count
      mo_DDAL.Add(lo_DD)
    Next

    If ab_GetYTD Then
      Call GetYTD()
    End If

  End Sub

  ''' <summary>
  ''' Fills mo_CmpYTDAL with one clsPaCmpYTD per company component and mo_TaxYTDAL with one
  ''' clsPaTaxYTD per company tax. Both are summed over Active aPa rows for the same IdRc whose
  ''' PayDate is on or before md_PayDate. Components are totalled in code by a control break, and
  ''' taxes by SQL GROUP BY.
  ''' </summary>
  Public Sub GetYTD()

    Dim lo_Cmp As clsPaCmpYTD
    Dim li_Last As Integer
    Dim lo_Cmd As OleDbCommand
    Dim lo_DR As OleDbDataReader
    Dim lo_Tax As clsPaTaxYTD

    lo_Cmp = Nothing
    ' li_Last holds the IdCoCmp of the group being built; 0 means no group is open yet, so company
    ' component Ids are taken to be nonzero.
    li_Last = 0

    lo_Cmd = New OleDbCommand
    lo_Cmd.Connection = go_Company.Connection
    ' Sorting by ListPosition and IdCoCmp keeps each component's rows together, which the control
    ' break below depends on.
    lo_Cmd.CommandText = "SELECT Title, ListPosition, IdCoCmp, NonMonetary, " & _
            "aPaCmp.Calculation, aPaCmp.Amount, aPaCmp.Hours " & _
            "FROM aPa INNER JOIN (aCoCmp INNER JOIN aPaCmp " & _
            "ON aCoCmp.Id = aPaCmp.IdCoCmp) ON aPa.Id = aPaCmp.IdPa " & _
            "WHERE aPa.IdRc = " & CStr(mi_IdRc) & _
            " AND aPa.PayDate <= ? AND aPa.Status = " & _
            CStr(CInt(cEnum.Status.Active)) & _
            " ORDER BY ListPosition, IdCoCmp "
    ' The single ? is bound to this parameter; the tax query below reuses the same command and
    ' therefore the same parameter.
    lo_Cmd.Parameters.Add("PayDate", OleDbType.Date).Value = md_PayDate
    lo_DR = lo_Cmd.ExecuteReader

    Try
      Do While lo_DR.Read
        ' A change of IdCoCmp closes the previous group and starts a new one. Example: for rows of
        ' components 5, 5 and 8, the object for 5 is added when the first 8 arrives, and the
        ' object for 8 is added after the loop.
        If CInt(lo_DR.Item("IdCoCmp")) <> li_Last Then
          If li_Last <> 0 Then
            mo_CmpYTDAL.Add(lo_Cmp)
          End If
          li_Last = CInt(lo_DR.Item("IdCoCmp"))
          lo_Cmp = New clsPaCmpYTD
          lo_Cmp.IdCoCmp = CInt(lo_DR.Item("IdCoCmp"))
          lo_Cmp.Title = CStr(lo_DR.Item("Title"))
          lo_Cmp.NonMonetary = CBool(lo_DR.Item("NonMonetary"))
        End If
        ' The Hours column goes to Hours for hourly components and to Pieces for piece and salary
        ' components; any other calculation adds only to Amount. Example: hourly rows of 40 and 38
        ' hours at 400 and 380 give Hours 78 and Amount 780.
        Select Case CInt(lo_DR.Item("Calculation"))
          Case cEnum.CmpCalculation.Hourly
            lo_Cmp.Hours += CDec(lo_DR.Item("Hours"))
          Case cEnum.CmpCalculation.Piece
            lo_Cmp.Pieces += CDec(lo_DR.Item("Hours"))
          Case cEnum.CmpCalculation.Salary
            lo_Cmp.Pieces += CDec(lo_DR.Item("Hours"))
        End Select
        lo_Cmp.Amount += CDec(lo_DR.Item("Amount"))
      Loop
    Finally
      lo_DR.Close()
    End Try
    ' Adds the last open group; this is skipped when the query returned no rows.
    If li_Last <> 0 Then
      mo_CmpYTDAL.Add(lo_Cmp)
    End If

    ' Grouping sums Pot and Amount per tax across the same pay records; for example, tax amounts
    ' of 62 and 58 give a TotalAmount of 120.
    lo_Cmd.CommandText = "SELECT Title, ListPosition, IdCoTax, TaxDed, " & _
            "SUM(Pot) AS TotalPot, SUM(Amount) AS TotalAmount " & _
            "FROM aCoTax INNER JOIN (aPa INNER JOIN aPaTax ON " & _
            "aPa.Id = aPaTax.IdPa) ON aCoTax.Id = aPaTax.IdCoTax " & _
            "WHERE aPa.IdRc = " & CStr(mi_IdRc) & _
            " AND aPa.PayDate <= ? AND aPa.Status = " & _
            CStr(CInt(cEnum.Status.Active)) & _
            " GROUP BY Title, ListPosition, IdCoTax, TaxDed " & _
            "ORDER BY ListPosition"
    lo_DR = lo_Cmd.ExecuteReader

    Try
      Do While lo_DR.Read
        lo_Tax = New clsPaTaxYTD
        lo_Tax.Title = CStr(lo_DR.Item("Title"))
        lo_Tax.IdCoTax = CInt(lo_DR.Item("IdCoTax"))
        lo_Tax.TaxDed = CType(lo_DR.Item("TaxDed"), cEnum.TaxDed)
        lo_Tax.Pot = CDec(lo_DR.Item("TotalPot"))
        lo_Tax.Amount = CDec(lo_DR.Item("TotalAmount"))
        mo_TaxYTDAL.Add(lo_Tax)
      Loop
    Finally
      lo_DR.Close()
    End Try

  End Sub

  ''' <summary>
  ''' Writes the header and then each child list. For Modified and VoidAndModify, it first updates
  ''' the stored row's status and switches. It then clears this object's Id and its children's Ids
  ''' so the current data is inserted as a new row. VoidOnly and the other statuses update the row
  ''' in place, and a zero Id always inserts.
  ''' </summary>
  Public Sub Save()

    Dim lo_Cmd As OleDbCommand
    Dim lo_DA As OleDbDataAdapter
    Dim lo_CB As OleDbCommandBuilder
    Dim lo_DT As DataTable
    Dim lo_DR As DataRow
    Dim ls_Switches As String
    Dim lo_Cmp As clsPaCmp
    Dim lo_Tax As clsPaTax
    Dim lo_DD As clsPaDD
    Dim lo_Jb As clsPaJb

    lo_Cmd = New OleDbCommand
    lo_Cmd.Connection = go_Company.Connection
    ' Fetches the stored row for mi_Id, and the command builder generates the commands that
    ' lo_DA.Update uses to write it back or insert.
    lo_Cmd.CommandText = "SELECT TOP 1 * FROM aPa WHERE Id =" & CStr(mi_Id)
    lo_DA = New OleDbDataAdapter
    lo_DA.SelectCommand = lo_Cmd
    lo_CB = New OleDbCommandBuilder(lo_DA)
    lo_DT = New DataTable
    lo_DA.Fill(lo_DT)

    '---------------------------------------------------------------------------
    If me_Status = cEnum.Status.Modified Or me_Status = cEnum.Status.VoidAndModify Then

      ' Rows(0) needs a stored row, so these statuses apply only to a saved record.
      lo_DR = lo_DT.Rows(0)
      ' The old row becomes Voided under the void check number, and takes the void switches with
      ' their Exported bit flipped: set if clear, cleared if set.
      If me_Status = cEnum.Status.VoidAndModify Then
        me_Status = cEnum.Status.Voided
        mi_CheckNumber = mi_VoidCheckNumber
        lo_DR.Item("CheckNumber") = mi_CheckNumber
        If cGen.BitCheck(ms_VoidSwitches, cEnum.PySwitches.Exported) Then
          ls_Switches = cGen.BitReset(ms_VoidSwitches, cEnum.PySwitches.Exported)
        Else
          ls_Switches = cGen.BitSet(ms_VoidSwitches, cEnum.PySwitches.Exported)
        End If
      Else
        ' For a plain modify, the old row keeps Modified status and gets its own switches with the
        ' Exported bit flipped.
        me_Status = cEnum.Status.Modified
        If cGen.BitCheck(ms_Switches, cEnum.PySwitches.Exported) Then
          ls_Switches = cGen.BitReset(ms_Switches, cEnum.PySwitches.Exported)
        Else
          ls_Switches = cGen.BitSet(ms_Switches, cEnum.PySwitches.Exported)
        End If
      End If

      lo_DR.Item("Switches") = ls_Switches
      lo_DR.Item("Status") = me_Status
      ' The old row is written before mi_Id is cleared, because after that the row below is a new
      ' one.
      lo_DA.Update(lo_DT)

      '-------------------------------------------------------------------------
      'now that the modifications have been saved to disk, reset the IDs
      mi_Id = 0

      ' After a void, the replacement starts with no check number and cleared switches; after a
      ' plain modify, it keeps the current check number and switches.
      If me_Status = cEnum.Status.Voided Then
        mi_CheckNumber = -1
        ms_Switches = "00"
      End If
      me_Status = cEnum.Status.Active

      ' Child Ids and IdPa values are zeroed to detach the children from the old record; they get
      ' the new IdPa once the insert below has run.
      For Each lo_Cmp In mo_CmpAL
        lo_Cmp.Id = 0
        lo_Cmp.IdPa = 0
      Next

      For Each lo_Tax In mo_TaxAL
        lo_Tax.Id = 0
        lo_Tax.IdPa = 0
      Next

      For Each lo_DD In DDAL
        lo_DD.Id = 0
        lo_DD.IdPa = 0
      Next

      For Each lo_Jb In JbAL
        lo_Jb.Id = 0
        lo_Jb.IdPa = 0
      Next

    ElseIf me_Status = cEnum.Status.VoidOnly Then
      ' VoidOnly takes the void check number and switches prepared in VoidOnly, and then falls
      ' through to an in-place update of the stored row.
      me_Status = cEnum.Status.Voided
      mi_CheckNumber = mi_VoidCheckNumber
      ms_Switches = ms_VoidSwitches
    End If

    If mi_Id = 0 Then
      lo_DR = lo_DT.NewRow
    Else
      lo_DR = lo_DT.Rows(0)
    End If

    ' A pay record with an empty job list is saved with PayByJob False, whatever the flag held.
    If mo_JbAL.Count = 0 Then
      mb_PayByJob = False
    End If

    lo_DR.Item("IdRc") = mi_IdRc
    lo_DR.Item("IdDp") = mi_IdDp
    lo_DR.Item("IdCkAct") = mi_IdCkAct
    ' IdUser is always written as the current user, not as mi_IdUser.
    lo_DR.Item("IdUser") = go_User.Id
    lo_DR.Item("FormType") = me_FormType
    lo_DR.Item("PayByJob") = mb_PayByJob
    lo_DR.Item("Status") = me_Status
    lo_DR.Item("CheckNumber") = mi_CheckNumber
    lo_DR.Item("Cleared") = mb_Cleared
    lo_DR.Item("GrossPay") = mc_GrossPay
    lo_DR.Item("DDAmount") = mc_DDAmount
    lo_DR.Item("NetPay") = mc_NetPay
    lo_DR.Item("PayDate") = md_PayDate
    lo_DR.Item("BeginDate") = md_BeginDate
    lo_DR.Item("EndDate") = md_EndDate
    lo_DR.Item("Frequency") = me_Frequency
    lo_DR.Item("Switches") = ms_Switches

    If mi_Id = 0 Then
      lo_DT.Rows.Add(lo_DR)
    End If
    lo_DA.Update(lo_DT)

    If mi_Id = 0 Then
      ' @@IDENTITY returns the last identity generated on this connection. It must therefore run
      ' right after the header insert and before any child is saved.
      lo_Cmd.CommandText = "SELECT @@IDENTITY AS IdNew FROM aPa"
      mi_Id = CInt(lo_Cmd.ExecuteScalar)
    End If

    ' Children are saved after the header so that each one carries the final IdPa.
    For Each lo_Cmp In mo_CmpAL
      lo_Cmp.IdPa = mi_Id
      lo_Cmp.Save()
    Next

    For Each lo_Tax In mo_TaxAL
      lo_Tax.IdPa = mi_Id
      lo_Tax.Save()
    Next

    For Each lo_DD In mo_DDAL
      lo_DD.IdPa = mi_Id
      lo_DD.Save()
    Next

    For Each lo_Jb In mo_JbAL
      lo_Jb.IdPa = mi_Id
      lo_Jb.Save()
    Next

  End Sub

  ''' <summary>
  ''' Writes only CheckNumber to the stored row for mi_Id and leaves the other columns untouched;
  ''' the record must already have an Id.
  ''' </summary>
  Public Sub SaveCheckNumber()

    Dim lo_Cmd As OleDbCommand

    lo_Cmd = New OleDbCommand
    lo_Cmd.Connection = go_Company.Connection
    lo_Cmd.CommandText = "UPDATE aPa SET CheckNumber = " & CStr(mi_CheckNumber) & _
            " WHERE Id = " & CStr(mi_Id)
    lo_Cmd.ExecuteNonQuery()

  End Sub

  ''' <summary>
  ''' Sets one switch bit directly in the database: it reads the stored Switches, sets the bit to
  ''' ab_State through cGen.BitSetAs and writes the string back. ms_Switches in memory is not
  ''' changed, so a later Save writes the in-memory value over it.
  ''' </summary>
  Friend Sub ThrowSwitch(ByVal ae_Switch As cEnum.PySwitches, ByVal ab_State As Boolean)

    Dim lo_Cmd As OleDbCommand
    Dim ls_Switches As String

    lo_Cmd = New OleDbCommand
    lo_Cmd.Connection = go_Company.Connection
    lo_Cmd.CommandText = "SELECT Switches FROM aPa " & _
            "WHERE Id = " & CStr(mi_Id)
    ls_Switches = CStr(lo_Cmd.ExecuteScalar)

    ls_Switches = cGen.BitSetAs(ls_Switches, ae_Switch, ab_State)

    lo_Cmd.CommandText = "UPDATE aPa SET Switches = ?" & _
            " WHERE ID = " & CStr(mi_Id)
    ' OleDb binds parameters by position, so this value fills the single ?.
    lo_Cmd.Parameters.AddWithValue("Switches", ls_Switches)
    lo_Cmd.ExecuteNonQuery()

  End Sub

  ''' <summary>
  ''' Voids the stored record and saves this object's current data as a new Active record. It flips
  ''' bit 2 of ms_VoidSwitches but copies neither ms_Switches nor the check number, so VoidSwitches
  ''' and VoidCheckNumber must be set beforehand.
  ''' </summary>
  Public Sub VoidAndModify()

    me_Status = cEnum.Status.VoidAndModify

    If cGen.BitCheck(ms_VoidSwitches, 2) Then
      ms_VoidSwitches = cGen.BitReset(ms_VoidSwitches, 2)
    Else
      ms_VoidSwitches = cGen.BitSet(ms_VoidSwitches, 2)
    End If
    Call Save()

  End Sub

  ''' <summary>
  ''' Marks the record voided in place. The current switches and check number become the void
  ''' values, bit 2 of the switches is flipped, and Save stores them with Voided status.
  ''' </summary>
  Public Sub VoidOnly()

    me_Status = cEnum.Status.VoidOnly
    ms_VoidSwitches = ms_Switches
    mi_VoidCheckNumber = mi_CheckNumber
    If cGen.BitCheck(ms_VoidSwitches, 2) Then
      ms_VoidSwitches = cGen.BitReset(ms_VoidSwitches, 2)
    Else
      ms_VoidSwitches = cGen.BitSet(ms_VoidSwitches, 2)
    End If
    Call Save()

  End Sub

  ''' <summary>
  ''' Sets Deleted and flips bit 2 of the switches. Save treats Deleted like any non-void status: it
  ''' updates the stored row, or inserts one when the Id is 0.
  ''' </summary>
  Public Sub Delete()

    me_Status = cEnum.Status.Deleted
    If cGen.BitCheck(ms_Switches, 2) Then
      ms_Switches = cGen.BitReset(ms_Switches, 2)
    Else
      ms_Switches = cGen.BitSet(ms_Switches, 2)
    End If
    Call Save()

  End Sub

  ''' <summary>
  ''' Fills mo_JbAL from the aPaJb rows for this record, once only; later calls do nothing, even
  ''' with a different ab_GetAbbreviations. The query has no ORDER BY, so Index follows the order
  ''' the provider returns.
  ''' </summary>
  Public Sub LoadJobs(ByVal ab_GetAbbreviations As Boolean)

    Dim lo_Cmd As OleDbCommand
    Dim lo_DA As OleDbDataAdapter
    Dim li_Count As Integer
    Dim lo_Jb As clsPaJb

    If Not mb_JobsLoaded Then

      lo_Cmd = New OleDbCommand
      lo_Cmd.Connection = go_Company.Connection
      lo_Cmd.CommandText = "SELECT Id " & _
              "FROM aPaJb WHERE IdPa = " & CStr(mi_Id)
      lo_DA = New OleDbDataAdapter
      lo_DA.SelectCommand = lo_Cmd
      Dim lo_DT As New DataTable
      Dim lo_DRow As DataRow

      lo_DA.Fill(lo_DT)
      li_Count = 0
      For Each lo_DRow In lo_DT.Rows
        li_Count += 1
        lo_Jb = New clsPaJb(CInt(lo_DRow.Item("Id")), ab_GetAbbreviations)
        lo_Jb.Index = li_Count
        mo_JbAL.Add(lo_Jb)
      Next
      mb_JobsLoaded = True
    End If

  End Sub

  ''' <summary>
  ''' Recomputes the whole pay: component amounts when ab_CmpOption is True, then gross pay, tax
  ''' pots and amounts, net pay and the direct-deposit split. Federally anchored taxes are worked
  ''' out first so their totals are ready for the remaining taxes, including state tax. Cutoffs use
  ''' the YTD totals from GetYTD.
  ''' </summary>
  Public Sub Calculate(ByVal ab_CmpOption As Boolean)

    Dim lc_Hours As Decimal
    Dim lo_Cmp As clsPaCmp
    Dim lc_Amount As Decimal
    Dim lo_DD As clsPaDD
    Dim lo_Tax As clsPaTax

    ' Pots and flags are reset because the component loop adds to the pots, and both tax passes
    ' rely on CalcFlag to compute each tax only once.
    For Each lo_Tax In mo_TaxAL
      lo_Tax.Pot = 0
      lo_Tax.CalcFlag = False
    Next

    mc_Hours = 0
    mc_GrossPay = 0
    mc_NetPay = 0
    mc_FedPot = 0
    mc_FedAmount = 0

    For Each lo_Cmp In mo_CmpAL

      lc_Hours = 0
      ' With ab_CmpOption, the amount is rebuilt from the Hours field, which holds hours, pieces
      ' or sales. For example, 40 hours at rate 15 give 600, and sales of 2000 at 5 percent give
      ' 100. Otherwise the stored Amount is kept. Only hourly components count toward the hours
      ' totals.
      Select Case lo_Cmp.Calculation
        Case cEnum.CmpCalculation.Hourly
          If ab_CmpOption Then
            lo_Cmp.Amount = lo_Cmp.Hours * lo_Cmp.Rate
          End If
          lc_Hours += lo_Cmp.Hours
          mc_Hours += lo_Cmp.Hours
        Case cEnum.CmpCalculation.Piece
          If ab_CmpOption Then
            lo_Cmp.Amount = lo_Cmp.Hours * lo_Cmp.Rate
          End If
        Case cEnum.CmpCalculation.PercentOfSales
          If ab_CmpOption Then
            lo_Cmp.Amount = (lo_Cmp.Hours * lo_Cmp.Rate) / 100
          End If
      End Select

      ' Amounts are rounded to the cent before they reach gross pay or any tax pot.
      lo_Cmp.Amount = cGen.Round(lo_Cmp.Amount, cEnum.Round.OneCent)
      ' Components whose ReportCode carries the NonMonetary bit still feed the tax pots below but
      ' are left out of gross pay.
      If (lo_Cmp.ReportCode And cEnum.ReportCode.NonMonetary) <> cEnum.ReportCode.NonMonetary Then
        mc_GrossPay += lo_Cmp.Amount
      End If

      For Each lo_Tax In mo_TaxAL
        ' A component feeds a tax when the bit numbered by the tax's IdCoTax is set in the
        ' component's Flags.
        If cGen.BitCheck(lo_Cmp.Flags, lo_Tax.IdCoTax) Then
          Select Case lo_Tax.Calculation
            Case cEnum.TaxCalculation.PiecesAmount
              ' The pot gets this component's own hourly total.
              lo_Tax.Pot += lc_Hours
            Case Else
              lo_Tax.Pot += lo_Cmp.Amount
          End Select
        End If
      Next

    Next

    ' First pass: Fed and FedBackup taxes add both pot and amount to the federal totals, while
    ' FedAdd adds only its amount. CalcFlag stops the second pass from computing them again.
    For Each lo_Tax In mo_TaxAL
      If Not lo_Tax.CalcFlag Then
        Select Case lo_Tax.Anchor
          Case cEnum.TaxAnchor.Fed, cEnum.TaxAnchor.FedBackup
            Call CalculateTax(lo_Tax)
            mc_FedPot += lo_Tax.Pot
            mc_FedAmount += lo_Tax.Amount
            lo_Tax.CalcFlag = True
          Case cEnum.TaxAnchor.FedAdd
            Call CalculateTax(lo_Tax)
            mc_FedAmount += lo_Tax.Amount
            lo_Tax.CalcFlag = True
        End Select
      End If
    Next

    ' The second pass handles every remaining tax; by then mc_FedPot and mc_FedAmount are complete
    ' for FedState.
    For Each lo_Tax In mo_TaxAL
      If Not lo_Tax.CalcFlag Then
        Call CalculateTax(lo_Tax)
        lo_Tax.CalcFlag = True
      End If
    Next

    '==========================================================================
    'calculate net pay for DD
    mc_NetPay = mc_GrossPay

    ' Every tax amount is subtracted; for example, gross 1200 less taxes of 150 and 50 leaves a
    ' net of 1000.
    For Each lo_Tax In mo_TaxAL
      mc_NetPay -= lo_Tax.Amount
    Next

    ' lc_Amount is the net pay not yet assigned to a deposit, and the deposits claim it in list
    ' order.
    lc_Amount = mc_NetPay

    '==========================================================================
    'calculate total DD
    mc_DDAmount = 0

    For Each lo_DD In mo_DDAL

      ' Only deposit transaction codes receive money; any other code gets 0.
      Select Case lo_DD.TransactionCode
        Case cEnum.DDTransactionCode.CheckingDeposit, _
              cEnum.DDTransactionCode.SavingsDeposit, _
              cEnum.DDTransactionCode.GeneralLedgerDeposit, _
              cEnum.DDTransactionCode.LoanAccountDeposit

          Select Case lo_DD.Calculation
            Case cEnum.DDCalculation.Amount
              ' A Rate of -1 takes everything that is left. Otherwise the fixed amount is paid in
              ' full, or cut to what is left.
              If lo_DD.Rate = -1 Then
                lo_DD.Amount = lc_Amount
                lc_Amount = 0
              Else
                If lo_DD.Rate <= lc_Amount Then
                  lo_DD.Amount = lo_DD.Rate
                Else
                  lo_DD.Amount = lc_Amount
                End If
                lc_Amount -= lo_DD.Amount
              End If

            Case cEnum.DDCalculation.Percent
              If lo_DD.Rate = -1 Then
                lo_DD.Amount = lc_Amount
                lc_Amount = 0
              Else
                ' The percentage is taken of the full net pay, not of what is left, and is then
                ' capped by the remainder. Example: with a net of 1000, deposits of 10 percent,
                ' then 500 fixed, then -1 give 100, 500 and 400.
                lo_DD.Amount = cGen.Round((lo_DD.Rate / 100) * mc_NetPay, _
                        cEnum.Round.OneCent)
                If lo_DD.Amount > lc_Amount Then
                  lo_DD.Amount = lc_Amount
                End If
                lc_Amount -= lo_DD.Amount
              End If

          End Select

        Case Else
          lo_DD.Amount = 0

      End Select

      ' A negative net pay makes the remainder negative, so any amount below zero is stored as 0.
      If lo_DD.Amount < 0 Then
        lo_DD.Amount = 0
      End If

      mc_DDAmount += lo_DD.Amount

    Next

  End Sub

  ''' <summary>
  ''' Sets ao_PaTax.Amount from its Pot according to its calculation kind, and caps it with
  ''' CalculateCutoff for the non-federal kinds. The Cutoff and FlatHours kinds keep the Amount
  ''' already on the tax and only apply the cap.
  ''' </summary>
  Private Sub CalculateTax(ByVal ao_PaTax As clsPaTax)

    Select Case ao_PaTax.Calculation
      Case cEnum.TaxCalculation.Cutoff, cEnum.TaxCalculation.FlatHours
        Call CalculateCutoff(ao_PaTax)

      Case cEnum.TaxCalculation.FlatPercent
        ' Example: a pot of 1000 at rate 6.2 gives 62.00.
        ao_PaTax.Amount = (ao_PaTax.Pot * ao_PaTax.Rate) / 100
        ao_PaTax.Amount = cGen.Round(ao_PaTax.Amount, cEnum.Round.OneCent)
        Call CalculateCutoff(ao_PaTax)

      Case cEnum.TaxCalculation.PiecesAmount
        ' The pot here holds hours, so 40 hours at 0.10 give 4.00.
        ao_PaTax.Amount = ao_PaTax.Pot * ao_PaTax.Rate
        ao_PaTax.Amount = cGen.Round(ao_PaTax.Amount, cEnum.Round.OneCent)
        Call CalculateCutoff(ao_PaTax)

      Case cEnum.TaxCalculation.FedFed
        ' Federal and state withholding are handed to clsPy with this record's frequency and pay
        ' date, and no cutoff is applied to them.
        Dim lo_Fed As New clsPyDed
        lo_Fed.Pot = ao_PaTax.Pot
        lo_Fed.MaritalStatus = ao_PaTax.MaritalStatus
        lo_Fed.ExemptionsA = ao_PaTax.ExemptionsA
        lo_Fed.Calculation = cEnum.TaxCalculation.FedFed
        lo_Fed.Round = ao_PaTax.Round
        clsPy.CalculateDedFederal(lo_Fed, me_Frequency, md_PayDate)
        ao_PaTax.Amount = lo_Fed.Amount

      Case cEnum.TaxCalculation.FedState
        Dim lo_State As New clsPyDed
        lo_State.Pot = ao_PaTax.Pot
        lo_State.MaritalStatus = ao_PaTax.MaritalStatus
        lo_State.ExemptionsA = ao_PaTax.ExemptionsA
        lo_State.TaxState = ao_PaTax.TaxState
        lo_State.Calculation = cEnum.TaxCalculation.FedState
        lo_State.Round = ao_PaTax.Round
        ' The state calculation receives the federal pot and amount summed in Calculate's first
        ' pass, with zeros for the next three arguments.
        clsPy.CalculateDedState(lo_State, me_Frequency, mc_FedPot, _
                mc_FedAmount, 0, 0, 0, md_PayDate)
        ao_PaTax.Amount = lo_State.Amount

    End Select

  End Sub

  ''' <summary>
  ''' Caps ao_PaTax.Amount so that year-to-date plus this check does not pass ao_PaTax.Cutoff, using
  ''' the amount on the matching clsPaTaxYTD. It acts only when Cutoff is 0 or more and Calculation
  ''' is at most 1000.
  ''' </summary>
  Private Sub CalculateCutoff(ByVal ao_PaTax As clsPaTax)

    Dim lc_YTD As Decimal
    Dim lo_Tax As clsPaTaxYTD
    Dim lb_Found As Boolean

    If ao_PaTax.Cutoff >= 0 And ao_PaTax.Calculation <= 1000 Then
      ' With no YTD row for this tax, the cap applies to this check alone.
      If mo_TaxYTDAL.Count > 0 Then
        For Each lo_Tax In mo_TaxYTDAL
          If lo_Tax.IdCoTax = ao_PaTax.IdCoTax Then
            lb_Found = True
            lc_YTD = lo_Tax.Amount
            ' Example: a cutoff of 7000 with YTD 6950 and a current amount of 100 gives 50; a YTD
            ' of 7000 or more gives 0.
            If lc_YTD + ao_PaTax.Amount > ao_PaTax.Cutoff Then
              ao_PaTax.Amount = ao_PaTax.Cutoff - lc_YTD
              If ao_PaTax.Amount < 0 Then
                ao_PaTax.Amount = 0
              End If
            End If
          End If
        Next
      End If
      ' Example: a cutoff of 50 against an amount of 62 gives 50.
      If Not lb_Found And ao_PaTax.Amount > ao_PaTax.Cutoff Then
        ao_PaTax.Amount = ao_PaTax.Cutoff
      End If
    End If

  End Sub

  ''' <summary>
  ''' Rebuilds each component's Hours and Amount as the sum of the job components with the same
  ''' IdCoCmp across all loaded jobs. With no jobs loaded, every component ends at zero, so LoadJobs
  ''' comes first. A component's Rate is kept while every matching job rate equals it; it is set to
  ''' -9999 once one differs and then stays at -9999.
  ''' </summary>
  Public Sub ApplyJobs()

    Dim lo_Cmp As clsPaCmp
    Dim lo_Jb As clsPaJb
    Dim lo_JbCmp As clsPaJbCmp

    For Each lo_Cmp In mo_CmpAL
      lo_Cmp.Hours = 0
      lo_Cmp.Amount = 0
    Next

    For Each lo_Cmp In mo_CmpAL
      For Each lo_Jb In mo_JbAL
        For Each lo_JbCmp In lo_Jb.JbCmpAL
          If lo_Cmp.IdCoCmp = lo_JbCmp.IdCoCmp Then
            lo_Cmp.Hours += lo_JbCmp.Hours
            lo_Cmp.Amount += lo_JbCmp.Amount
            If lo_Cmp.Rate <> lo_JbCmp.Rate Then
              lo_Cmp.Rate = -9999
            End If
          End If
        Next
      Next
    Next

  End Sub

  Public Property Id() As Integer
    Get
      Return mi_Id
    End Get
    Set(ByVal Value As Integer)
      mi_Id = Value
    End Set
  End Property

  Public Property IdRc() As Integer
    Get
      Return mi_IdRc
    End Get
    Set(ByVal Value As Integer)
      mi_IdRc = Value
    End Set
  End Property

  Public Property IdDp() As Integer
    Get
      Return mi_IdDp
    End Get
    Set(ByVal Value As Integer)
      mi_IdDp = Value
    End Set
  End Property

  Public Property IdCkAct() As Integer
    Get
      Return mi_IdCkAct
    End Get
    Set(ByVal Value As Integer)
      mi_IdCkAct = Value
    End Set
  End Property

  Public Property IdUser() As Integer
    Get
      Return mi_IdUser
    End Get
    Set(ByVal Value As Integer)
      mi_IdUser = Value
    End Set
  End Property

  Friend Property FormType() As cEnum.Form1099Type
    Get
      Return me_FormType
    End Get
    Set(ByVal Value As cEnum.Form1099Type)
      me_FormType = Value
    End Set
  End Property

  Public Property PayByJob() As Boolean
    Get
      Return mb_PayByJob
    End Get
    Set(ByVal Value As Boolean)
      mb_PayByJob = Value
    End Set
  End Property

  Friend Property Status() As cEnum.Status
    Get
      Return me_Status
    End Get
    Set(ByVal Value As cEnum.Status)
      me_Status = Value
    End Set
  End Property

  Public Property CheckNumber() As Integer
    Get
      Return mi_CheckNumber
    End Get
    Set(ByVal Value As Integer)
      mi_CheckNumber = Value
    End Set
  End Property

  Public Property Cleared() As Boolean
    Get
      Return mb_Cleared
    End Get
    Set(ByVal Value As Boolean)
      mb_Cleared = Value
    End Set
  End Property

  Public Property GrossPay() As Decimal
    Get
      Return mc_GrossPay
    End Get
    Set(ByVal Value As Decimal)
      mc_GrossPay = Value
    End Set
  End Property

  Public Property DDAmount() As Decimal
    Get
      Return mc_DDAmount
    End Get
    Set(ByVal Value As Decimal)
      mc_DDAmount = Value
    End Set
  End Property

  Public Property NetPay() As Decimal
    Get
      Return mc_NetPay
    End Get
    Set(ByVal Value As Decimal)
      mc_NetPay = Value
    End Set
  End Property

  Public Property PayDate() As Date
    Get
      Return md_PayDate
    End Get
    Set(ByVal Value As Date)
      md_PayDate = Value
    End Set
  End Property

  Public Property BeginDate() As Date
    Get
      Return md_BeginDate
    End Get
    Set(ByVal Value As Date)
      md_BeginDate = Value
    End Set
  End Property

  Public Property EndDate() As Date
    Get
      Return md_EndDate
    End Get
    Set(ByVal Value As Date)
      md_EndDate = Value
    End Set
  End Property

  Friend Property Frequency() As cEnum.Frequency
    Get
      Return me_Frequency
    End Get
    Set(ByVal Value As cEnum.Frequency)
      me_Frequency = Value
    End Set
  End Property

  Public Property Switches() As String
    Get
      Return ms_Switches
    End Get
    Set(ByVal Value As String)
      ms_Switches = Value
    End Set
  End Property

  ''' <summary>
  ''' ORs one HoursSwitches flag for each calculation kind present among the components, so three
  ''' hourly components set the Hourly flag only once. The result is formatted with
  ''' cGen.HoursAsString.
  ''' </summary>
  Public ReadOnly Property HoursMap() As String
    Get
      Dim li_Hours As Integer
      Dim lo_Cmp As clsPaCmp

      For Each lo_Cmp In mo_CmpAL
        Select Case lo_Cmp.Calculation
          Case cEnum.CmpCalculation.Hourly
            li_Hours = li_Hours Or cEnum.HoursSwitches.Hourly
          Case cEnum.CmpCalculation.Piece
            li_Hours = li_Hours Or cEnum.HoursSwitches.Pieces
          Case cEnum.CmpCalculation.PercentOfSales
            li_Hours = li_Hours Or cEnum.HoursSwitches.Sales
        End Select
      Next
      Return cGen.HoursAsString(li_Hours, False)
    End Get
  End Property

  ''' <summary>
  ''' The list setters replace the list reference, so Save and Calculate then work on the new list.
  ''' </summary>
  Public Property CmpAL() As ArrayList
    Get
      Return mo_CmpAL
    End Get
    Set(ByVal Value As ArrayList)
      mo_CmpAL = Value
    End Set
  End Property

  Public ReadOnly Property CmpYTDAL() As ArrayList
    Get
      Return mo_CmpYTDAL
    End Get
  End Property

  Public Property TaxAL() As ArrayList
    Get
      Return mo_TaxAL
    End Get
    Set(ByVal Value As ArrayList)
      mo_TaxAL = Value
    End Set
  End Property

  Public ReadOnly Property TaxYTDAL() As ArrayList
    Get
      Return mo_TaxYTDAL
    End Get
  End Property

  Public Property DDAL() As ArrayList
    Get
      Return mo_DDAL
    End Get
    Set(ByVal Value As ArrayList)
      mo_DDAL = Value
    End Set
  End Property

  Public Property JbAL() As ArrayList
    Get
      Return mo_JbAL
    End Get
    Set(ByVal Value As ArrayList)
      mo_JbAL = Value
    End Set
  End Property

  Public ReadOnly Property JobsLoaded() As Boolean
    Get
      Return mb_JobsLoaded
    End Get
  End Property

  ''' <summary>
  ''' Write-only inputs for VoidAndModify, which, unlike VoidOnly, does not fill them itself.
  ''' </summary>
  Public WriteOnly Property VoidCheckNumber() As Integer
    Set(ByVal Value As Integer)
      mi_VoidCheckNumber = Value
    End Set
  End Property

  Public WriteOnly Property VoidSwitches() As String
    Set(ByVal Value As String)
      ms_VoidSwitches = Value
    End Set
  End Property

  ''' <summary>
  ''' Builds a warning from the record's state. A check number of 0 or more, the printed bit 0, and
  ''' the DDProcessed and Exported switches each add a sentence, and an empty string means none
  ''' apply.
  ''' </summary>
  Public ReadOnly Property ModifyText() As String
    Get

      Dim lb_HasCheckNumber As Boolean
      Dim lb_HasPrinted As Boolean
      Dim lb_HasDDProcess As Boolean
      Dim lb_HasExported As Boolean

      lb_HasCheckNumber = (mi_CheckNumber >= 0)
      lb_HasPrinted = cGen.BitCheck(ms_Switches, 0)
      lb_HasDDProcess = cGen.BitCheck(ms_Switches, cEnum.PySwitches.DDProcessed)
      lb_HasExported = cGen.BitCheck(ms_Switches, cEnum.PySwitches.Exported)

      ModifyText = ""

      If lb_HasCheckNumber Or lb_HasPrinted Then
        If lb_HasCheckNumber And lb_HasPrinted Then
          ModifyText = "This record has been assigned a check number and " & _
                  "the check has been printed. "
        ElseIf lb_HasCheckNumber Then
          ModifyText = "This record has been assigned a check number. "
        Else
          ModifyText = "A check for this record has been printed. "
        End If
      End If

      If lb_HasDDProcess Then ModifyText &= "The direct deposit data for " & _
              "this record has already been processed. "

      If lb_HasExported Then ModifyText &= "The data in this record has " & _
              "been exported. "

    End Get
  End Property

End Class
