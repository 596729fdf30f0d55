Imports System.Data.OleDb
Imports RenbeTix.Support

Partial Public Class cDbCompany

#Region " Update Methods "
 ''' <summary>
 ''' Gives the WyWorkersCompensation deduction the same company flags and employee assignments as
 ''' the WY WorkersComp deduction.
 ''' </summary>
 Public Shared Sub Update_08_Pre4(ByVal ao_CNN As OleDbConnection)
   Dim lo_Cmd As OleDbCommand
   Dim lo_Cnd As OleDbCommandBuilder
   Dim lo_Adp As OleDbDataAdapter
   Dim lo_Rs As DataTable
   Dim lo_Row As DataRow
   Dim ln_Count As Integer
   Dim lc_Flags As String
   Dim ln_WaIdCoDed As Integer
   Dim ln_AzIdCoDed As Integer

   System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

   'This update fixes the ids for the codeds' flags.

   Try

     'Create command
     lo_Cmd = New OleDbCommand
     lo_Cmd.Connection = ao_CNN

     'We must account for 0.8.0.0, 0.8.0.1, 0.8.0.2, and 0.8.0.3.  We don't know whether
     'the old Wyoming IDs have been assigned except by checking to see if someone is
     'active on the W/C Ded for Wyoming.

     'Does anyone use Wyoming W/C?
     lo_Cmd.CommandText = "SELECT Count(*) FROM aCoDed " & _
         "WHERE Anchor = " & cEnum.DedAnchor.WorkersComp & " " & _
         "AND TaxState = 'WY'"
     ln_Count = lo_Cmd.ExecuteScalar()
     ' The whole move runs only when some aCoDed row has the WorkersComp anchor with TaxState WY.
     ' With no such row, nothing below runs and the file is left unchanged.
     If ln_Count > 0 Then

       '=====
       '0.8.0.0, .1, .2, .3 and upgrading one of those initiates here.
       '=====

       'Does the old tax jurisdiction exist at the dpo level.
       lo_Cmd.CommandText = "SELECT Count(*) FROM aCoDpo " & _
           "WHERE Anchor = " & cEnum.DpoAnchor.WyDeptEmplSecurity & " " & _
           "AND TaxState = 'WY'"
       ln_Count = lo_Cmd.ExecuteScalar()
       ' Each setup runs only when its count is zero, so rerunning does not create a second
       ' record.
       If ln_Count = 0 Then InsertCoDpo(ao_CNN, _
           cEnum.DpoAnchor.WyDeptEmplSecurity, "WY")

       'Does the old W/C exist at the dpoline level.
       lo_Cmd.CommandText = "SELECT Count(*) FROM aCoDpoLine " & _
           "WHERE Anchor = " & cEnum.DpoLineAnchor.DeptL_AndI_Wyoming
       ln_Count = lo_Cmd.ExecuteScalar()
       If ln_Count = 0 Then InsertCoDpoLine(ao_CNN, _
           cEnum.DpoLineAnchor.DeptL_AndI_Wyoming, "WY")

       'Assign the new W/C the same flag as the old.  This way, in the for loop below,
       'all the assignments will automatically apply to the new W/C.
       lo_Cmd.CommandText = "SELECT Count(*) FROM aCoDed " & _
           "WHERE Anchor = " & cEnum.DedAnchor.WyWorkersCompensation
       ln_Count = lo_Cmd.ExecuteScalar()
       If ln_Count = 0 Then fCreateCoDed(ao_CNN, _
           cEnum.DedAnchor.WyWorkersCompensation)

       'Find the old and the new Id for workers comp.
       ln_WaIdCoDed = Find_IdCoDed(ao_CNN, _
         cEnum.DedAnchor.WorkersComp, "WY")
       ' This must follow the fCreateCoDed call above, or the new deduction has no Id to find.
       ln_AzIdCoDed = Find_IdCoDed(ao_CNN, _
         cEnum.DedAnchor.WyWorkersCompensation, "WY")

       lo_Cmd.CommandText = "SELECT Id, Flags FROM aCoDed"
       lo_Adp = New OleDb.OleDbDataAdapter
       lo_Adp.SelectCommand = lo_Cmd
       lo_Rs = New DataTable
       lo_Adp.Fill(lo_Rs)
       For Each lo_Row In lo_Rs.Rows

         'Get the flags.
         lc_Flags = CStr(lo_Row("Flags"))

         'Is the row marked for the old Id?
         If cGen.BitCheck(lc_Flags, ln_WaIdCoDed) = True Then

           'Mark this row for the new Id.
           lc_Flags = cGen.BitSet(lc_Flags, ln_AzIdCoDed)

           'Update flags.
           lo_Cmd.CommandText = _
             "UPDATE aCoDed " & _
             "SET Flags = ? " & _
             "WHERE Id = " & CInt(lo_Row("Id"))
           ' lo_Cmd is reused for later SELECTs, so its parameter list is emptied before and
           ' after. OleDb binds "?" by position, and a leftover value would attach to the next
           ' command.
           lo_Cmd.Parameters.Clear()
           lo_Cmd.Parameters.AddWithValue("@Flags", lc_Flags)
           lo_Cmd.ExecuteNonQuery()
           lo_Cmd.Parameters.Clear()

         End If

       Next

       'Suspend workers comp for employees who are suspended for workers comp.  It will be
       'automatically synched back for employees who need it each time the company file is
       'open.

       'Get every aEmDed row that needs WY
       lo_Cmd.CommandText = _
           "SELECT * " & _
           "FROM aEmDed " & _
           "WHERE IdCoDed = " & ln_WaIdCoDed & " " & _
           "AND IdEm NOT IN " & _
           "(" & _
             "SELECT IdEm " & _
             "FROM aEmDed " & _
             "WHERE IdCoDed = " & ln_AzIdCoDed & "" & _
           ")"
       lo_Adp = New OleDb.OleDbDataAdapter
       lo_Adp.SelectCommand = lo_Cmd
       lo_Rs = New DataTable
       lo_Adp.Fill(lo_Rs)

       'Use a command builder to add aEmDed rows.
       lo_Cmd.CommandText = _
           "SELECT TOP 1 * " & _
           "FROM aEmDed"
       lo_Adp = New OleDb.OleDbDataAdapter
       lo_Adp.SelectCommand = lo_Cmd
       lo_Cnd = New OleDb.OleDbCommandBuilder(lo_Adp)
       Dim lo_Rs_aEmDed As DataTable = New DataTable
       lo_Adp.Fill(lo_Rs_aEmDed)
       For Each lo_Row In lo_Rs.Rows
         Dim lo_New As DataRow = lo_Rs_aEmDed.NewRow
         ' Id is not set here. Rate is forced to 0 while the other fields are copied from the old
         ' aEmDed row.
         lo_New("IdCoDed") = ln_AzIdCoDed
         lo_New("IdEm") = lo_Row("IdEm")
         lo_New("Flags") = lo_Row("Flags")
         lo_New("Calculation") = lo_Row("Calculation")
         lo_New("Rate") = 0D
         lo_New("Basis") = lo_Row("Basis")
         lo_New("MaritalStatus") = lo_Row("MaritalStatus")
         lo_New("ExemptionsA") = lo_Row("ExemptionsA")
         lo_New("ExemptionsB") = lo_Row("ExemptionsB")
         lo_New("UseCutoff") = lo_Row("UseCutoff")
         lo_New("CarryForward") = lo_Row("CarryForward")
         lo_New("Cutoff") = lo_Row("Cutoff")
         lo_Rs_aEmDed.Rows.Add(lo_New)
       Next
       lo_Adp.Update(lo_Rs_aEmDed)

       'Fix the flags
       lo_Cmd.CommandText = _
           "SELECT Id, Flags " & _
           "FROM aEmDed"
       lo_Adp = New OleDb.OleDbDataAdapter
       lo_Adp.SelectCommand = lo_Cmd
       lo_Cnd = New OleDb.OleDbCommandBuilder(lo_Adp)
       lo_Rs = New DataTable
       lo_Adp.Fill(lo_Rs)
       ' This reads aEmDed after the inserts, so rows just copied from the old deduction are
       ' matched too and get the new Id's bit.
       For Each lo_Row In lo_Rs.Rows

         'Get the flags.
         lc_Flags = CStr(lo_Row("Flags"))

         'Is the row marked for the old Id?
         If cGen.BitCheck(lc_Flags, ln_WaIdCoDed) = True Then

           'Mark this row for the new Id.
           lc_Flags = cGen.BitSet(lc_Flags, ln_AzIdCoDed)

           'Update flags.
           lo_Cmd.CommandText = _
             "UPDATE aEmDed " & _
             "SET Flags = ? " & _
             "WHERE Id = " & CInt(lo_Row("Id"))
           lo_Cmd.Parameters.Clear()
           lo_Cmd.Parameters.AddWithValue("@Flags", lc_Flags)
           lo_Cmd.ExecuteNonQuery()
           lo_Cmd.Parameters.Clear()

         End If

       Next

     End If

   Catch oEx As Exception
     Throw
   End Try


 End Sub
 ''' <summary>
 ''' Fixes the SIMPLE IRA titles, then inserts SIMPLE 401k employee and company-match deductions.
 ''' Nothing here checks for an existing row with these anchors, so each call inserts new rows.
 ''' </summary>
 Public Shared Sub Update_08_Pre5(ByVal ao_CNN As OleDbConnection)
   Dim lo_Cmd As OleDbCommand

   System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

   'Make sure the SIMPLE IRA titles are correct.
   Try
     lo_Cmd = New OleDbCommand
     lo_Cmd.Connection = ao_CNN
     lo_Cmd.CommandText = _
       "UPDATE aCoDed " & _
       "SET Title = 'SIMPLE IRA - Employee' " & _
       "WHERE Anchor = " & cEnum.DedAnchor.SimpleEmplIra
     lo_Cmd.ExecuteNonQuery()
   Catch oEx As Exception

   End Try

   ' Each title update has its own Try, so a failure on the first does not skip the second.
   Try
     lo_Cmd = New OleDbCommand
     lo_Cmd.Connection = ao_CNN
     lo_Cmd.CommandText = _
       "UPDATE aCoDed " & _
       "SET Title = 'SIMPLE IRA - Company Match' " & _
       "WHERE Anchor = " & cEnum.DedAnchor.SimpleCoIra
     lo_Cmd.ExecuteNonQuery()
   Catch oEx As Exception

   End Try

   Dim lo_Rs As DataTable
   Dim lo_Adp As OleDbDataAdapter = New OleDbDataAdapter
   Dim lo_Cnd As OleDbCommandBuilder
   Dim lo_Row As DataRow
   Dim lc_Init As String
   Dim lc_Flags As String
   Dim ln_IdCoDed As Integer
   Dim ln_Pattern As Integer
   Dim ln_IdCoDpoLine As Integer
   Dim le_PatternType As cEnum.DedPatternType

   'Setup SIMPLE 401k - Employee
   Try
     ' Flags start as 70 "0" characters. For the employee deduction, SetFlags applies pattern
     ' 1561 to them.
     lc_Init = New String("0"c, 70)
     ln_IdCoDed = Find_NextIdCoDed(ao_CNN)
     le_PatternType = cEnum.DedPatternType.Simple
     ln_Pattern = 1561
     ln_IdCoDpoLine = Find_IdCoDpoLine(ao_CNN, cEnum.DpoLineAnchor.NoneOrNotApplicable, "**")
     lc_Flags = cGen.SetFlags(ao_CNN, lc_Init, ln_Pattern)
     lo_Adp.SelectCommand = New OleDbCommand( _
       "SELECT TOP 1 * " & _
       "FROM aCoDed", ao_CNN)
     ' A new builder is made because the select command was replaced. Without a builder, Update
     ' has no insert command.
     lo_Cnd = New OleDb.OleDbCommandBuilder(lo_Adp)
     lo_Rs = New DataTable
     lo_Adp.Fill(lo_Rs)
     lo_Row = lo_Rs.NewRow
     lo_Row("Id") = ln_IdCoDed
     lo_Row("IdCoDpoLine") = ln_IdCoDpoLine
     lo_Row("Status") = cEnum.Status.Active
     lo_Row("SId") = 0
     lo_Row("RecordType") = cEnum.RecordType.Standard
     lo_Row("Title") = "SIMPLE 401k - Employee"
     lo_Row("Abbreviation") = "SIMPLE-E"
     lo_Row("ListPosition") = 10909
     lo_Row("TaxDed") = cEnum.TaxDed.IsDed
     lo_Row("Payer") = cEnum.DedPayer.Empl
     lo_Row("Anchor") = cEnum.DedAnchor.Simple401kEmpl
     lo_Row("SAnchor") = 0
     ' IdHook points at the row's own Id.
     lo_Row("IdHook") = ln_IdCoDed
     lo_Row("IsPaired") = False
     lo_Row("Pattern") = ln_Pattern
     lo_Row("PatternType") = le_PatternType
     lo_Row("Flags") = lc_Flags
     lo_Row("TaxState") = "**"
     lo_Row("StateSetup") = False
     lo_Row("IsLocalTax") = False
     lo_Row("Calculation") = cEnum.DedCalculation.PayrollHours
     lo_Row("Rate0") = 0
     lo_Row("Rate1") = 0
     lo_Row("Rate2") = 0
     lo_Row("Rate3") = 0
     lo_Row("Basis") = 0
     lo_Row("WageBase") = 11500D
     lo_Row("Priority") = cEnum.DedPriority.TaxDeferredEmployeeContribution
     lo_Row("W2Code") = "D"
     lo_Row("TaxEntityCode") = ""
     lo_Row("TaxTypeCode") = " "
     lo_Row("ReportCode") = cEnum.ReportCode.ThirteenQ
     lo_Row("ModCodeC") = cEnum.DedModCodeC._401k_Simple_IRA
     lo_Row("ModCodeE") = cEnum.DedModCodeE.IRA
     lo_Rs.Rows.Add(lo_Row)
     lo_Adp.Update(lo_Rs)

     '=====[Ensure the log file represents the change so that if the log file has been copied to another company file, the change will not be repeated improperly.]
     Update_08_Pre4_1(ao_CNN, ln_IdCoDed, le_PatternType)

   Catch oEx As Exception

   End Try

   'Setup SIMPLE 401k - Company Match
   Try
     lc_Init = New String("0"c, 70)
     ln_IdCoDed = Find_NextIdCoDed(ao_CNN)
     le_PatternType = cEnum.DedPatternType.SimpleMatch
     ln_Pattern = 0
     ln_IdCoDpoLine = Find_IdCoDpoLine(ao_CNN, cEnum.DpoLineAnchor.NoneOrNotApplicable, "**")
     lc_Flags = cGen.SetFlags(ao_CNN, lc_Init, ln_Pattern)
     lo_Adp.SelectCommand = New OleDbCommand( _
       "SELECT TOP 1 * " & _
       "FROM aCoDed", ao_CNN)
     lo_Cnd = New OleDb.OleDbCommandBuilder(lo_Adp)
     lo_Rs = New DataTable
     lo_Adp.Fill(lo_Rs)
     lo_Row = lo_Rs.NewRow
     lo_Row("Id") = ln_IdCoDed
     lo_Row("IdCoDpoLine") = ln_IdCoDpoLine
     lo_Row("Status") = cEnum.Status.Active
     lo_Row("SId") = 0
     lo_Row("RecordType") = cEnum.RecordType.Standard
     lo_Row("Title") = "SIMPLE 401k - Company Match"
     lo_Row("Abbreviation") = "SIMPLE-C"
     lo_Row("ListPosition") = 10910
     lo_Row("TaxDed") = cEnum.TaxDed.IsDed
     lo_Row("Payer") = cEnum.DedPayer.Comp
     lo_Row("Anchor") = cEnum.DedAnchor.Simple401kCo
     lo_Row("SAnchor") = 0
     lo_Row("IdHook") = ln_IdCoDed
     lo_Row("IsPaired") = False
     lo_Row("Pattern") = ln_Pattern
     lo_Row("PatternType") = le_PatternType
     ' The company-match row stores the unmodified 70-zero string as its flags.
     lo_Row("Flags") = lc_Init
     lo_Row("TaxState") = "**"
     lo_Row("StateSetup") = False
     lo_Row("IsLocalTax") = False
     lo_Row("Calculation") = cEnum.DedCalculation.PayrollHours
     lo_Row("Rate0") = 0
     lo_Row("Rate1") = 0
     lo_Row("Rate2") = 0
     lo_Row("Rate3") = 0
     lo_Row("Basis") = 0
     lo_Row("WageBase") = 11500D
     lo_Row("Priority") = cEnum.DedPriority.TaxDeferredEmployeeContribution
     lo_Row("W2Code") = ""
     lo_Row("TaxEntityCode") = ""
     lo_Row("TaxTypeCode") = " "
     lo_Row("ReportCode") = cEnum.ReportCode.NonTaxed
     lo_Row("ModCodeC") = cEnum.DedModCodeC._401k_Simple_IRA
     lo_Row("ModCodeE") = cEnum.DedModCodeE.IRA
     lo_Rs.Rows.Add(lo_Row)
     lo_Adp.Update(lo_Rs)

     '=====[Ensure the log file represents the change so that if the log file has been copied to another company file, the change will not be repeated improperly.]
     Update_08_Pre4_1(ao_CNN, ln_IdCoDed, le_PatternType)

   Catch oEx As Exception

   End Try

 End Sub
 ''' <summary>
 ''' Moves each Maryland income record's MaritalStatus value into ExemptionsB and sets
 ''' MaritalStatus to 0. For example, MaritalStatus 2 becomes MaritalStatus 0 with ExemptionsB 2.
 ''' </summary>
 Public Shared Sub Update_08_1_02(ByVal ao_CNN As OleDbConnection)
   Dim lo_Cmd As OleDbCommand
   Dim lo_Adp As OleDbDataAdapter = New OleDbDataAdapter
   Dim lo_Row As DataRow
   Dim lo_Rs As DataTable = New DataTable

   System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

   'Controls the conversion of fields and maritial status for Maryland employees.

   'aEmDed
   Try
     lo_Cmd = New OleDbCommand
     lo_Cmd.Connection = ao_CNN
     lo_Cmd.CommandText = _
         "SELECT aEmDed.Id, aEmDed.MaritalStatus " & _
         "FROM aCoDed INNER JOIN aEmDed ON aCoDed.Id = aEmDed.IdCoDed " & _
         "WHERE aCoDed.TaxState = 'MD' AND aCoDed.Anchor = " & cEnum.DedAnchor.MdIncome
     lo_Adp.SelectCommand = lo_Cmd
     lo_Adp.Fill(lo_Rs)
     ' Values come from the table filled before the loop, so clearing MaritalStatus first does
     ' not lose the value copied next. A second run would copy the cleared 0 into ExemptionsB.
     For Each lo_Row In lo_Rs.Rows
       lo_Cmd.CommandText = "UPDATE aEmDed " & _
           "SET MaritalStatus = 0 " & _
           "WHERE Id = " & CStr(lo_Row("Id"))
       lo_Cmd.ExecuteNonQuery()
       lo_Cmd.CommandText = "UPDATE aEmDed " & _
           "SET ExemptionsB = " & CStr(lo_Row("MaritalStatus")) & " " & _
           "WHERE Id = " & CStr(lo_Row("Id"))
       lo_Cmd.ExecuteNonQuery()
     Next
   Catch oEx As Exception

   End Try

   'aRcTax
   Try
     lo_Cmd = New OleDbCommand
     lo_Cmd.Connection = ao_CNN
     lo_Cmd.CommandText = _
         "SELECT aRcTax.Id, aRcTax.MaritalStatus " & _
         "FROM aCoTax INNER JOIN aRcTax ON aCoTax.Id = aRcTax.IdCoTax " & _
         "WHERE aCoTax.TaxState = 'MD' AND aCoTax.Anchor = " & cEnum.TxAnchor.MdIncome
     lo_Adp.SelectCommand = lo_Cmd
     ' A fresh table keeps the aEmDed rows from the step above out of this loop.
     lo_Rs = New DataTable
     lo_Adp.Fill(lo_Rs)
     For Each lo_Row In lo_Rs.Rows
       lo_Cmd.CommandText = "UPDATE aRcTax " & _
           "SET MaritalStatus = 0 " & _
           "WHERE Id = " & CStr(lo_Row("Id"))
       lo_Cmd.ExecuteNonQuery()
       lo_Cmd.CommandText = "UPDATE aRcTax " & _
           "SET ExemptionsB = " & CStr(lo_Row("MaritalStatus")) & " " & _
           "WHERE Id = " & CStr(lo_Row("Id"))
       lo_Cmd.ExecuteNonQuery()
     Next
   Catch oEx As Exception

   End Try

 End Sub
 ''' <summary>
 ''' Adds one to the Columns Per Page setting of both Abstr_101 reports, then rebuilds monthly
 ''' employment flags.
 ''' </summary>
 Public Shared Sub Update_08_1_04(ByVal ao_CNN As OleDbConnection)
   Dim lo_Cmd As OleDbCommand
   Dim lo_Adp As OleDbDataAdapter
   Dim lb_IsTerminated As Boolean
   Dim ld_Hired As DateTime
   Dim ld_Terminated As DateTime
   Dim lo_Row As DataRow
   Dim lo_Rs As DataTable
   Dim ln_ColumnsPerPage As Integer
   Dim lc_MonthlyEmploymentFlags As String

   'Change the ColumnsPerPage setting in aRpController to the new page size.
   Try
     lo_Cmd = New OleDbCommand
     lo_Cmd.Connection = ao_CNN
     lo_Cmd.CommandText = _
         "SELECT ColumnsPerPage " & _
         "FROM aRpController " & _
         "WHERE Identifier = " & cEnum.RpIdentifier.Abstr_101
     ' If no row matches, ExecuteScalar gives Nothing, which becomes 0, so the setting is written
     ' as "1". Otherwise, for example, 6 becomes "7", and each further run adds one again.
     ln_ColumnsPerPage = lo_Cmd.ExecuteScalar()
     SetRpControllerSetting(ao_CNN, cEnum.RpIdentifier.Abstr_101, _
       "Columns Per Page", CStr(ln_ColumnsPerPage + 1))
     ' Both reports share one Try, so a failure on the first skips the second.
     lo_Cmd.CommandText = _
         "SELECT ColumnsPerPage " & _
         "FROM aRpController " & _
         "WHERE Identifier = " & cEnum.RpIdentifier.Abstr_101_NoCo
     ln_ColumnsPerPage = lo_Cmd.ExecuteScalar()
     SetRpControllerSetting(ao_CNN, cEnum.RpIdentifier.Abstr_101_NoCo, _
       "Columns Per Page", CStr(ln_ColumnsPerPage + 1))
   Catch oEx As Exception
   End Try

   'Fix cEm employment flags.
   Try
     lo_Cmd = New OleDbCommand
     lo_Cmd.Connection = ao_CNN
     lo_Cmd.CommandText = _
         "SELECT Id, MonthlyEmployment, DateHired, IsTerminated, DateTerminated " & _
         "FROM aEm"
     lo_Adp = New OleDbDataAdapter
     lo_Adp.SelectCommand = lo_Cmd
     lo_Rs = New DataTable
     lo_Adp.Fill(lo_Rs)
     For Each lo_Row In lo_Rs.Rows
       ' Only employees with bit 0 of MonthlyEmployment set are rebuilt. A null hire date makes
       ' CDate throw, which ends the loop for all later employees.
       If cGen.BitCheck(CStr(lo_Row("MonthlyEmployment")), 0) = True Then
         ld_Hired = CDate(lo_Row("DateHired"))
         lb_IsTerminated = CBool(lo_Row("IsTerminated"))
         If IsDBNull(lo_Row("DateTerminated")) Then
           ld_Terminated = #1/1/1753#
         Else
           ld_Terminated = CDate(lo_Row("DateTerminated"))
         End If
         lc_MonthlyEmploymentFlags = cGen.MonthlyEmploymentStatus(ld_Hired, lb_IsTerminated, ld_Terminated)
         lo_Cmd.CommandText = _
             "UPDATE aEm " & _
             "SET MonthlyEmployment = ? " & _
             "WHERE Id = " & CStr(lo_Row("Id"))
         lo_Cmd.Parameters.Clear()
         lo_Cmd.Parameters.AddWithValue("@MonthlyEmployment", lc_MonthlyEmploymentFlags)
         lo_Cmd.ExecuteNonQuery()
         lo_Cmd.Parameters.Clear()
       End If
     Next
   Catch oEx As Exception
     Throw
   End Try

 End Sub
 ''' <summary>
 ''' Sets the wage base to 33200 for Idaho workers comp and both IdCdl deductions.
 ''' </summary>
 Public Shared Sub Update_08_1_05(ByVal ao_CNN As OleDbConnection)
   Dim lo_Cmd As OleDbCommand

   'Setup CDL Wage Base.
   Try
     lo_Cmd = New OleDbCommand
     lo_Cmd.Connection = ao_CNN
     lo_Cmd.CommandText = _
         "UPDATE aCoDed SET Wagebase = " & 33200D & " " & _
         "WHERE Anchor = " & cEnum.DedAnchor.WorkersComp & " " & _
         "AND TaxState = 'ID'"
     lo_Cmd.ExecuteNonQuery()
     lo_Cmd.CommandText = _
         "UPDATE aCoDed SET Wagebase = " & 33200D & " " & _
         "WHERE Anchor = " & cEnum.DedAnchor.IdCdlHire
     lo_Cmd.ExecuteNonQuery()
     lo_Cmd.CommandText = _
         "UPDATE aCoDed SET Wagebase = " & 33200D & " " & _
         "WHERE Anchor = " & cEnum.DedAnchor.IdCdlRehire
     lo_Cmd.ExecuteNonQuery()
   Catch oEx As Exception
   End Try

 End Sub
 ''' <summary>
 ''' Sets the wage base to 49000 for the WvUnemploymentComp deduction.
 ''' </summary>
 Public Shared Sub Update_08_1_12(ByVal ao_CNN As OleDbConnection)
   Dim lo_Cmd As OleDbCommand

   Try
     lo_Cmd = New OleDbCommand
     lo_Cmd.Connection = ao_CNN
     lo_Cmd.CommandText = _
       "UPDATE aCoDed SET Wagebase = " & 49000D & " " & _
       "WHERE Anchor = " & cEnum.DedAnchor.WvUnemploymentComp
     lo_Cmd.ExecuteNonQuery()
   Catch oEx As Exception
   End Try

 End Sub
 ''' <summary>
 ''' Adds a 36-character EmGUID column to aEm and fills it for every employee.
 ''' </summary>
 Public Shared Sub Update_08_2_05(ByVal ao_CNN As OleDbConnection)
   Dim lo_Cmd As OleDbCommand
   Dim lo_Adp As OleDbDataAdapter = New OleDbDataAdapter
   Dim lo_Row As DataRow
   Dim lo_Rs As DataTable = New DataTable

   'This update adds the aEm.EmGUID column

   'Add it to aEm
   Try
     lo_Cmd = New OleDbCommand
     lo_Cmd.Connection = ao_CNN
     lo_Cmd.CommandText = _
       "ALTER TABLE aEm " & _
       "ADD EmGUID CHAR(36)"
     ' The ALTER has its own Try, so when the column already exists the failure does not stop the
     ' fill below.
     lo_Cmd.ExecuteNonQuery()
   Catch oEx As Exception
   End Try

   Try
     'Get each employee and provide them with a Guid.
     lo_Cmd = New OleDbCommand
     lo_Cmd.Connection = ao_CNN
     lo_Cmd.CommandText = _
         "SELECT Id " & _
         "FROM aEm"
     lo_Adp.SelectCommand = lo_Cmd
     lo_Adp.Fill(lo_Rs)
     ' Every row gets a new Guid, overwriting any earlier value on a rerun. Guid.ToString() gives
     ' the 36-character form, 32 hex digits plus 4 hyphens, which fits CHAR(36).
     For Each lo_Row In lo_Rs.Rows
       lo_Cmd.CommandText = _
         "UPDATE aEm " & _
         "SET EmGUID = '" & System.Guid.NewGuid.ToString() & "' " & _
         "WHERE Id = " & CStr(lo_Row("Id"))
       lo_Cmd.ExecuteNonQuery()
     Next
   Catch oEx As Exception
   End Try

 End Sub
 ''' <summary>
 ''' Adds a DpGUID column to aDp and fills it for every row, in the same way as EmGUID.
 ''' </summary>
 Public Shared Sub Update_08_2_07(ByVal ao_CNN As OleDbConnection)
   Dim lo_Cmd As OleDbCommand
   Dim lo_Adp As OleDbDataAdapter = New OleDbDataAdapter
   Dim lo_Row As DataRow
   Dim lo_Rs As DataTable = New DataTable

   'This update adds the aDp.DpGUID column

   'Add it to aDp
   Try
     lo_Cmd = New OleDbCommand
     lo_Cmd.Connection = ao_CNN
     lo_Cmd.CommandText = _
       "ALTER TABLE aDp " & _
       "ADD DpGUID CHAR(36)"
     lo_Cmd.ExecuteNonQuery()
   Catch oEx As Exception
   End Try

   Try
     'Get each aDp row and provide it with a Guid.
     lo_Cmd = New OleDbCommand
     lo_Cmd.Connection = ao_CNN
     lo_Cmd.CommandText = _
         "SELECT Id " & _
         "FROM aDp"
     lo_Adp.SelectCommand = lo_Cmd
     lo_Adp.Fill(lo_Rs)
     For Each lo_Row In lo_Rs.Rows
       lo_Cmd.CommandText = _
         "UPDATE aDp " & _
         "SET DpGUID = '" & System.Guid.NewGuid.ToString() & "' " & _
         "WHERE Id = " & CStr(lo_Row("Id"))
       lo_Cmd.ExecuteNonQuery()
     Next
   Catch oEx As Exception
   End Try

 End Sub
 ''' <summary>
 ''' Adds an IncGUID column to aCoInc and fills it for every row, in the same way as EmGUID.
 ''' </summary>
 Public Shared Sub Update_08_2_11(ByVal ao_CNN As OleDbConnection)
   Dim lo_Cmd As OleDbCommand
   Dim lo_Adp As OleDbDataAdapter = New OleDbDataAdapter
   Dim lo_Row As DataRow
   Dim lo_Rs As DataTable = New DataTable

   'Add inc.Guid
   Try
     lo_Cmd = New OleDbCommand
     lo_Cmd.Connection = ao_CNN
     lo_Cmd.CommandText = _
       "ALTER TABLE aCoInc " & _
       "ADD IncGUID CHAR(36)"
     lo_Cmd.ExecuteNonQuery()
   Catch oEx As Exception
   End Try

   Try
     'Get each inc and provide them with a Guid.
     lo_Cmd = New OleDbCommand
     lo_Cmd.Connection = ao_CNN
     lo_Cmd.CommandText = _
         "SELECT Id " & _
         "FROM aCoInc"
     lo_Adp.SelectCommand = lo_Cmd
     lo_Adp.Fill(lo_Rs)
     For Each lo_Row In lo_Rs.Rows
       lo_Cmd.CommandText = _
         "UPDATE aCoInc " & _
         "SET IncGUID = '" & System.Guid.NewGuid.ToString() & "' " & _
         "WHERE Id = " & CStr(lo_Row("Id"))
       lo_Cmd.ExecuteNonQuery()
     Next
   Catch oEx As Exception
   End Try
 End Sub

#End Region

End Class
