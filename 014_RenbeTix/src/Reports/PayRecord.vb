' Holds one pay record (an aPa row) together with its ordered component, tax, direct-deposit and
' job lines, and moves it between the database and memory. One constructor builds an unsaved
' record from the aRc settings for a pay date, and the other reloads a stored record. Either can
' fill year-to-date totals from earlier Active records. CalculateTotals turns component lines into
' gross pay, tax amounts, net pay and deposit splits, and it caps taxes with the YTD tax list, so
' that list must be filled first for earlier pay to count. Save writes the record and then each
' child line under the record's Id; the void, reissue and export methods set Status and the switch
' string and then call Save, which branches on that Status. All database work goes through the
' shared company connection in AppState.
Namespace Reports

    Friend Class PayRecord

#Region " Properties "

        ''' <summary>
        ''' Builds a new, unsaved record (Id 0, Active, zero amounts, switches "00") for the aRc row
        ''' ai_IdRc. Department, check account, form type, pay-by-job flag and frequency come from
        ''' that row, and the user is the one currently signed in.
        ''' </summary>
        Public Sub New(ByVal ad_PayDate As Date, ByVal ad_BeginDate As Date, ByVal ad_EndDate As Date, ByVal ai_IdRc As Integer)

            ' The quarter of the pay date is passed to each tax line built below.
            Dim i_Quarter As Integer = RenbeTix.Support.cGen.Quarter(ad_PayDate)
            Dim i_Cnt As Integer

            m_Id = 0
            m_Status = RenbeTix.Support.cEnum.Status.Active
            ' -1 stands for no check number; ModifyText only treats values of 0 or more as
            ' assigned.
            m_CheckNumber = -1
            m_Cleared = False
            m_GrossPay = 0
            m_DDAmount = 0
            m_NetPay = 0
            m_Switches = "00"

            m_IdRc = ai_IdRc
            m_PayDate = ad_PayDate
            m_BeginDate = ad_BeginDate
            m_EndDate = ad_EndDate

            Dim oleCmd As New System.Data.OleDb.OleDbCommand
            oleCmd.Connection = AppState.Company.Connection
            ' OleDb binds ? markers by position, not by the names given to AddWithValue, so
            ' parameters must be added in the order the markers appear.
            oleCmd.CommandText = "SELECT IdDp, IdCkAct, PayByJob, FormType, Frequency FROM aRc WHERE Id = ?"
            oleCmd.Parameters.AddWithValue("@Id", ai_IdRc)
            Dim oleRdr As System.Data.OleDb.OleDbDataReader = oleCmd.ExecuteReader()
            Try
                ' If no aRc row matches, Read returns False and the first field read below raises
                ' an exception; the Finally still closes the reader.
                oleRdr.Read()
                m_IdDp = oleRdr("IdDp")
                m_IdCkAct = oleRdr("IdCkAct")
                m_IdUser = AppState.User.Id
                m_FormType = oleRdr("FormType")
                m_PayByJob = oleRdr("PayByJob")
                m_Frequency = oleRdr("Frequency")
            Finally
                oleRdr.Close()
            End Try

            ' Component lines follow the company ListPosition order, and Index numbers them from 1
            ' in that order.
            oleCmd.CommandText = "SELECT aRcCmp.Id FROM aCoCmp INNER JOIN aRcCmp ON aCoCmp.Id = aRcCmp.IdCoCmp WHERE IdRc = ? ORDER BY aCoCmp.ListPosition;"
            oleCmd.Parameters.Clear()
            oleCmd.Parameters.AddWithValue("@IdRc", m_IdRc)
            Dim oleDad As New System.Data.OleDb.OleDbDataAdapter
            oleDad.SelectCommand = oleCmd
            Dim dt_Table As New DataTable
            oleDad.Fill(dt_Table)

            i_Cnt = 0
            For Each drw_Row As DataRow In dt_Table.Rows
                i_Cnt += 1
                ' This overload takes the aRcCmp Id and a True flag; the stored-record constructor
                ' uses the single-argument form with an aPaCmp Id.
                Dim cmp_Pa As New Reports.PayrollItem(drw_Row("Id"), True)
                cmp_Pa.Index = i_Cnt
                m_Components.Add(cmp_Pa)
            Next

            ' Tax lines are built the same way from aRcTax, ordered by the aCoTax ListPosition.
            oleCmd.CommandText = "SELECT aRcTax.Id FROM aCoTax INNER JOIN aRcTax ON aCoTax.Id = aRcTax.IdCoTax WHERE IdRc = ? ORDER BY aCoTax.ListPosition;"
            oleCmd.Parameters.Clear()
            oleCmd.Parameters.AddWithValue("@IdRc", m_IdRc)
            oleDad = New System.Data.OleDb.OleDbDataAdapter
            oleDad.SelectCommand = oleCmd
            dt_Table = New DataTable
            oleDad.Fill(dt_Table)

            i_Cnt = 0
            For Each drw_Row As DataRow In dt_Table.Rows
                i_Cnt += 1
                Dim tax_Pa As New Reports.TaxLine2(drw_Row("Id"), i_Quarter)
                tax_Pa.Index = i_Cnt
                m_Taxes.Add(tax_Pa)
            Next

            ' Only deposit rows with IsActive set are taken here; the stored-record constructor
            ' reads every aPaDD row.
            oleCmd.CommandText = "SELECT Id FROM aRcDD WHERE IdRc = ? AND IsActive <> 0 ORDER BY ListPosition"
            oleCmd.Parameters.Clear()
            oleCmd.Parameters.AddWithValue("@IdRc", m_IdRc)
            oleDad = New System.Data.OleDb.OleDbDataAdapter
            oleDad.SelectCommand = oleCmd
            dt_Table = New DataTable
            oleDad.Fill(dt_Table)

            i_Cnt = 0
            For Each drw_Row As DataRow In dt_Table.Rows
                i_Cnt += 1
                ' The running count is passed both to the constructor and to Index.
                Dim dd_Pa As New Reports.DirectDeposit(drw_Row("Id"), i_Cnt)
                dd_Pa.Index = i_Cnt
                m_DDs.Add(dd_Pa)
            Next

            ' YTD totals are always loaded for a new record, so tax cutoffs in CalculateTotals can
            ' take earlier pay into account.
            Me.LoadYtdTotals()            ' get YTD
        End Sub

        ''' <summary>
        ''' Reloads a stored aPa row by Id with its saved component, tax and deposit lines. Jobs are
        ''' not loaded here and wait for LoadJobs, and ab_GetYTD False skips the YTD queries.
        ''' </summary>
        Public Sub New(ByVal ai_Id As Integer, ByVal ab_GetYTD As Boolean)

            Dim oleCmd As New System.Data.OleDb.OleDbCommand
            oleCmd.Connection = AppState.Company.Connection
            oleCmd.CommandText = "SELECT * FROM aPa WHERE Id = ?"
            oleCmd.Parameters.AddWithValue("@Id", ai_Id)

            Dim oleRdr As System.Data.OleDb.OleDbDataReader = oleCmd.ExecuteReader()
            Try
                ' As in the other constructor, a missing Id leaves Read False and the first field
                ' read throws.
                oleRdr.Read()

                m_Id = oleRdr("Id")
                m_IdRc = oleRdr("IdRc")
                m_IdDp = oleRdr("IdDp")
                m_IdCkAct = oleRdr("IdCkAct")
                m_IdUser = oleRdr("IdUser")
                m_FormType = oleRdr("FormType")
                m_PayByJob = oleRdr("PayByJob")
                m_Status = oleRdr("Status")
                m_GrossPay = oleRdr("GrossPay")
                m_DDAmount = oleRdr("DDAmount")
                m_NetPay = oleRdr("NetPay")
                m_PayDate = oleRdr("PayDate")
                m_CheckNumber = oleRdr("CheckNumber")
                m_Cleared = oleRdr("Cleared")
                m_BeginDate = oleRdr("BeginDate")
                m_EndDate = oleRdr("EndDate")
                m_Frequency = oleRdr("Frequency")
                m_Switches = oleRdr("Switches")
            Finally
                oleRdr.Close()
            End Try

            ' Child lines are keyed by IdPa, which is m_Id read from the row above, so this must
            ' follow the reader block.
            oleCmd.CommandText = "SELECT aPaCmp.Id FROM aCoCmp INNER JOIN aPaCmp ON aCoCmp.Id = aPaCmp.IdCoCmp WHERE IdPa = ? ORDER BY aCoCmp.ListPosition;"
            oleCmd.Parameters.Clear()
            oleCmd.Parameters.AddWithValue("@IdPa", m_Id)
            Dim oleDad As New System.Data.OleDb.OleDbDataAdapter
            oleDad.SelectCommand = oleCmd

            Dim dt_Table As New DataTable
            Dim i_Cnt As Integer
            oleDad.Fill(dt_Table)

            i_Cnt = 0
            For Each drw_Row As DataRow In dt_Table.Rows
                i_Cnt += 1
                Dim cmp_Pa As New Reports.PayrollItem(drw_Row("Id"))
                cmp_Pa.Index = i_Cnt
                m_Components.Add(cmp_Pa)
            Next

            oleCmd.CommandText = "SELECT aPaTax.Id FROM aCoTax INNER JOIN aPaTax ON aCoTax.Id = aPaTax.IdCoTax WHERE IdPa = ? ORDER BY aCoTax.ListPosition;"
            oleCmd.Parameters.Clear()
            oleCmd.Parameters.AddWithValue("@IdPa", m_Id)
            oleDad = New System.Data.OleDb.OleDbDataAdapter
            oleDad.SelectCommand = oleCmd
            dt_Table = New DataTable
            oleDad.Fill(dt_Table)

            i_Cnt = 0
            For Each drw_Row As DataRow In dt_Table.Rows
                i_Cnt += 1
                Dim tax_Pa As New Reports.TaxLine2(drw_Row("Id"))
                tax_Pa.Index = i_Cnt
                m_Taxes.Add(tax_Pa)
            Next

            ' Deposit lines use a command of their own rather than reusing oleCmd, and they are
            ' ordered by the aPaDD ListPosition.
            Dim s_DD As String = "SELECT Id FROM aPaDD WHERE IdPa = ? ORDER BY ListPosition"
            oleDad = New System.Data.OleDb.OleDbDataAdapter
            oleDad.SelectCommand = New System.Data.OleDb.OleDbCommand(s_DD, AppState.Company.Connection)
            oleDad.SelectCommand.Parameters.AddWithValue("@IdPa", m_Id)
            dt_Table = New DataTable
            oleDad.Fill(dt_Table)

            i_Cnt = 0
            For Each drw_Row As DataRow In dt_Table.Rows
                i_Cnt += 1
                Dim dd_Pa As New Reports.DirectDeposit(drw_Row("Id"))
                dd_Pa.Index = i_Cnt
                m_DDs.Add(dd_Pa)
            Next

            If ab_GetYTD Then Me.LoadYtdTotals()
        End Sub

        ' includes code to get YTD
        Public Sub LoadYtdTotals()
            ' Results are appended to m_ComponentYtd and m_TaxYtd without clearing them first.
            Dim oleCmd As New System.Data.OleDb.OleDbCommand
            oleCmd.Connection = AppState.Company.Connection

            Dim cmp_PYTD As Reports.ReportFigures = Nothing
            ' Totals cover every Active record for this IdRc with a PayDate up to and including this
            ' one's. That includes this record once it is saved as Active. Rows with any other
            ' status are left out.
            oleCmd.CommandText = "SELECT Title, ListPosition, IdCoCmp, NonMonetary, aPaCmp.Calculation, aPaCmp.Amount, aPaCmp.Hours FROM aPa INNER JOIN (aCoCmp INNER JOIN aPaCmp ON aCoCmp.Id = aPaCmp.IdCoCmp) ON aPa.Id = aPaCmp.IdPa WHERE aPa.IdRc = ? AND aPa.PayDate <= ? AND aPa.Status = " & RenbeTix.Support.cEnum.Status.Active & " ORDER BY ListPosition, IdCoCmp "
            oleCmd.Parameters.AddWithValue("@IdRc", m_IdRc)
            ' The date is bound with an explicit Date type so that the <= comparison is made on
            ' dates.
            oleCmd.Parameters.Add("@PayDate", System.Data.OleDb.OleDbType.Date).Value = m_PayDate
            Dim oleRdr As System.Data.OleDb.OleDbDataReader = oleCmd.ExecuteReader()
            ' i_Save holds the IdCoCmp of the group being summed; 0 means no group has started
            ' yet.
            Dim i_Save As Integer = 0
            Try
                While oleRdr.Read()
                    ' On a new IdCoCmp the finished group is stored and a fresh ReportFigures
                    ' begins. For example, rows with IdCoCmp 3, 3, 7 give two entries, and the
                    ' first one sums both rows for 3.
                    If CInt(oleRdr("IdCoCmp")) <> i_Save Then
                        If i_Save <> 0 Then
                            m_ComponentYtd.Add(cmp_PYTD)
                        End If
                        i_Save = oleRdr("IdCoCmp")
                        cmp_PYTD = New Reports.ReportFigures
                        cmp_PYTD.IdCoCmp = oleRdr("IdCoCmp")
                        cmp_PYTD.Title = oleRdr("Title")
                        cmp_PYTD.NonMonetary = oleRdr("NonMonetary")
                    End If
                    ' The Hours column is added to Hours for Hourly lines and to Pieces for both
                    ' Piece and PctBase lines; lines with any other calculation add only their
                    ' Amount.
                    Select Case CInt(oleRdr("Calculation"))
                        Case RenbeTix.Support.cEnum.CmpCalculation.Hourly
                            cmp_PYTD.Hours += CDec(oleRdr("Hours"))
                        Case RenbeTix.Support.cEnum.CmpCalculation.Piece
                            cmp_PYTD.Pieces += CDec(oleRdr("Hours"))
                        Case RenbeTix.Support.cEnum.CmpCalculation.PctBase
                            cmp_PYTD.Pieces += CDec(oleRdr("Hours"))
                    End Select
                    cmp_PYTD.Amount += CDec(oleRdr("Amount"))
                End While
            Finally
                oleRdr.Close()
            End Try
            ' The last group is stored after the loop because no later change of IdCoCmp triggers
            ' it; with no rows nothing is added.
            If i_Save <> 0 Then
                m_ComponentYtd.Add(cmp_PYTD)
            End If

            Dim tax_PYTD As Reports.TaxYtd
            ' Tax YTD is grouped and summed by the database. This gives one TaxYtd per company tax
            ' in ListPosition order, holding its total pot and total amount.
            oleCmd.CommandText = "SELECT Title, ListPosition, IdCoTax, TaxDed, SUM(Pot) AS TotalPot, SUM(Amount) AS TotalAmount FROM aCoTax INNER JOIN (aPa INNER JOIN aPaTax ON aPa.Id = aPaTax.IdPa) ON aCoTax.Id = aPaTax.IdCoTax WHERE aPa.IdRc = ? AND aPa.PayDate <= ? AND aPa.Status = " & RenbeTix.Support.cEnum.Status.Active & " GROUP BY Title, ListPosition, IdCoTax, TaxDed ORDER BY ListPosition"
            ' The command object is reused, so parameters are cleared and re-added in marker
            ' order.
            oleCmd.Parameters.Clear()
            oleCmd.Parameters.AddWithValue("@IdRc", m_IdRc)
            oleCmd.Parameters.Add("@PayDate", System.Data.OleDb.OleDbType.Date).Value = m_PayDate
            oleRdr = oleCmd.ExecuteReader()
            Try
                While oleRdr.Read()
                    tax_PYTD = New Reports.TaxYtd
                    tax_PYTD.Title = oleRdr("Title")
                    tax_PYTD.IdCoTax = oleRdr("IdCoTax")
                    tax_PYTD.TaxDed = oleRdr("TaxDed")
                    tax_PYTD.Pot = oleRdr("TotalPot")
                    tax_PYTD.Amount = oleRdr("TotalAmount")
                    m_TaxYtd.Add(tax_PYTD)
                End While
            Finally
                oleRdr.Close()
            End Try

        End Sub

        ''' <summary>
        ''' Writes this record to aPa and then saves each child line under its Id. Void and
        ''' CheckAndDD first rewrite the stored row and then turn this object into a new Active
        ''' record to insert. CheckHold restores the saved check number and switches before a normal
        ''' update. Any other status inserts when Id is 0 and updates otherwise.
        ''' </summary>
        Public Sub Save()

            Dim oleCmd As New System.Data.OleDb.OleDbCommand
            oleCmd.Connection = AppState.Company.Connection
            ' With Id 0 this query matches no row but still gives the table schema, and a new row
            ' is added to it below; the command builder derives the INSERT and UPDATE commands
            ' from this SELECT.
            oleCmd.CommandText = "SELECT TOP 1 * FROM aPa WHERE Id = ?"
            oleCmd.Parameters.AddWithValue("@Id", m_Id)

            Dim oleDad As New System.Data.OleDb.OleDbDataAdapter
            oleDad.SelectCommand = oleCmd
            Dim oleCmdBld As New System.Data.OleDb.OleDbCommandBuilder(oleDad)
            Dim dt_Table As New DataTable
            oleDad.Fill(dt_Table)

            ' Both branches read Rows(0), so this path needs a record that is already stored; with
            ' Id 0 the table is empty and Rows(0) throws.
            If m_Status = RenbeTix.Support.cEnum.Status.Void Or m_Status = RenbeTix.Support.cEnum.Status.CheckAndDD Then
                Dim drw_Row As DataRow = dt_Table.Rows(0)

                ' update check number and switches
                Dim s_Switches As String
                ' CheckAndDD: the stored row becomes CheckOnly and takes the saved void check
                ' number, with bit 2 of the void switches flipped.
                If m_Status = RenbeTix.Support.cEnum.Status.CheckAndDD Then
                    m_Status = RenbeTix.Support.cEnum.Status.CheckOnly
                    m_CheckNumber = m_VoidCheckNumber
                    drw_Row("CheckNumber") = m_CheckNumber
                    If RenbeTix.Support.cGen.BitCheck(m_VoidSwitches, 2) Then
                        s_Switches = RenbeTix.Support.cGen.BitReset(m_VoidSwitches, 2)
                    Else
                        s_Switches = RenbeTix.Support.cGen.BitSet(m_VoidSwitches, 2)
                    End If
                Else
                    ' Void: the stored row becomes Void with bit 2 of the current switches
                    ' flipped, and its check number is left as it was.
                    m_Status = RenbeTix.Support.cEnum.Status.Void
                    If RenbeTix.Support.cGen.BitCheck(m_Switches, 2) Then
                        s_Switches = RenbeTix.Support.cGen.BitReset(m_Switches, 2)
                    Else
                        s_Switches = RenbeTix.Support.cGen.BitSet(m_Switches, 2)
                    End If
                End If
                drw_Row("Switches") = s_Switches
                drw_Row("Status") = m_Status
                ' The existing row is updated before the object is reset, so the old record keeps
                ' its new status while this object goes on as a new one.
                oleDad.Update(dt_Table)

                ' reset IDs and Status to Active
                m_Id = 0
                ' m_Status still holds the status just written. Only the CheckOnly case clears the
                ' check number to -1 and the switches to "00"; a Void keeps both for the new
                ' record.
                If m_Status = RenbeTix.Support.cEnum.Status.CheckOnly Then
                    m_CheckNumber = -1
                    m_Switches = "00"
                End If
                m_Status = RenbeTix.Support.cEnum.Status.Active

                ' Child Ids and IdPa are cleared, as the record's own Id was, so the children
                ' start from Id 0 and are attached to the new record's Id further down. DDAL below
                ' is the same list as m_DDs.
                For Each cmp_Pa As Reports.PayrollItem In m_Components
                    cmp_Pa.Id = 0
                    cmp_Pa.IdPa = 0
                Next
                For Each ded_Pa As Reports.TaxLine2 In m_Taxes
                    ded_Pa.Id = 0
                    ded_Pa.IdPa = 0
                Next
                For Each dd_Pa As Reports.DirectDeposit In DDAL
                    dd_Pa.Id = 0
                    dd_Pa.IdPa = 0
                Next
                For Each jb_Pa As Reports.PayJob In Jobs
                    jb_Pa.Id = 0
                    jb_Pa.IdPa = 0
                Next

            ElseIf m_Status = RenbeTix.Support.cEnum.Status.CheckHold Then
                ' CheckHold is set by MarkForReissue. Here it becomes CheckOnly and takes back the
                ' check number and switches held in the void fields; m_Id is kept, so the stored
                ' row is updated in place.
                m_Status = RenbeTix.Support.cEnum.Status.CheckOnly
                m_CheckNumber = m_VoidCheckNumber
                m_Switches = m_VoidSwitches
            End If

            Dim drw_NewRow As DataRow
            If m_Id = 0 Then
                drw_NewRow = dt_Table.NewRow()
            Else
                drw_NewRow = dt_Table.Rows(0)
            End If

            ' PayByJob is stored as False whenever the job list is empty, including when LoadJobs
            ' was never called, so jobs must be loaded before saving a pay-by-job record.
            If Me.m_Jobs.Count = 0 Then m_PayByJob = False

            drw_NewRow("IdRc") = m_IdRc
            drw_NewRow("IdDp") = m_IdDp
            drw_NewRow("IdCkAct") = m_IdCkAct
            ' The signed-in user is written rather than m_IdUser, so the stored IdUser reflects
            ' the last user who saved.
            drw_NewRow("IdUser") = AppState.User.Id
            drw_NewRow("FormType") = m_FormType
            drw_NewRow("PayByJob") = m_PayByJob
            drw_NewRow("Status") = m_Status
            drw_NewRow("CheckNumber") = m_CheckNumber
            drw_NewRow("Cleared") = m_Cleared
            drw_NewRow("GrossPay") = m_GrossPay
            drw_NewRow("DDAmount") = m_DDAmount
            drw_NewRow("NetPay") = m_NetPay
            drw_NewRow("PayDate") = m_PayDate
            drw_NewRow("BeginDate") = m_BeginDate
            drw_NewRow("EndDate") = m_EndDate
            drw_NewRow("Frequency") = m_Frequency
            drw_NewRow("Switches") = m_Switches

            ' A new row is added only for Id 0; otherwise the fetched row was changed in place and
            ' Update sends an UPDATE.
            If m_Id = 0 Then dt_Table.Rows.Add(drw_NewRow)
            oleDad.Update(dt_Table)

            ' update IDs
            If m_Id = 0 Then
                ' @@IDENTITY returns the last identity value made on this connection, and
                ' ExecuteScalar takes the first column of the first returned row.
                oleCmd.CommandText = "SELECT @@IDENTITY AS IdNew FROM aPa"
                oleCmd.Parameters.Clear()
                m_Id = oleCmd.ExecuteScalar()
            End If
            ' Each child gets the record's Id before its own Save, which is why the record row
            ' must be written first.
            For Each cmp_Pa As Reports.PayrollItem In m_Components
                cmp_Pa.IdPa = m_Id
                cmp_Pa.Save()
            Next
            For Each tax_Pa As Reports.TaxLine2 In m_Taxes
                tax_Pa.IdPa = m_Id
                tax_Pa.Save()
            Next
            For Each dd_Pa As Reports.DirectDeposit In m_DDs
                dd_Pa.IdPa = m_Id
                dd_Pa.Save()
            Next
            For Each jb_Pa As Reports.PayJob In m_Jobs
                jb_Pa.IdPa = m_Id
                jb_Pa.Save()
            Next

        End Sub

        ''' <summary>
        ''' Writes only CheckNumber for the stored row with this Id; no other field and no child
        ''' line is touched.
        ''' </summary>
        Public Sub UpdateCheckNumber()

            Dim oleCmd As New System.Data.OleDb.OleDbCommand
            oleCmd.Connection = AppState.Company.Connection
            oleCmd.CommandText = "UPDATE aPa SET CheckNumber = ? WHERE Id = ?"
            oleCmd.Parameters.AddWithValue("@CheckNumber", m_CheckNumber)
            oleCmd.Parameters.AddWithValue("@Id", m_Id)
            oleCmd.ExecuteNonQuery()

        End Sub

        ''' <summary>
        ''' Reads the stored switches for this Id, sets or clears one switch with BitSetAs, and
        ''' writes the string back. m_Switches in memory is not changed, so Switches can differ from
        ''' the stored value until the record is reloaded.
        ''' </summary>
        Friend Sub SetSwitch(ByVal a_Switch As RenbeTix.Support.cEnum.PySwitches, ByVal ab_Value As Boolean)
            ' update switch
            Dim oleCmd As New System.Data.OleDb.OleDbCommand
            oleCmd.Connection = AppState.Company.Connection
            oleCmd.CommandText = "SELECT Switches FROM aPa WHERE Id = ?"
            oleCmd.Parameters.AddWithValue("@Id", Id)
            Dim s_Switches As String = oleCmd.ExecuteScalar()
            s_Switches = RenbeTix.Support.cGen.BitSetAs(s_Switches, a_Switch, ab_Value)
            oleCmd.CommandText = "UPDATE aPa SET Switches = ? WHERE ID = ?"
            oleCmd.Parameters.Clear()
            oleCmd.Parameters.AddWithValue("@Switches", s_Switches)
            oleCmd.Parameters.AddWithValue("@Id", Id)
            oleCmd.ExecuteNonQuery()
        End Sub

        ''' <summary>
        ''' Set VoidCheckNumber and VoidSwitches first, because Save writes them to the stored row.
        ''' This object then becomes a new Active record, saved as a separate row.
        ''' </summary>
        Public Sub RequestVoid()
            ' Status CheckAndDD sends Save into the branch that rewrites the stored row as
            ' CheckOnly and inserts this object as a new Active record.
            m_Status = RenbeTix.Support.cEnum.Status.CheckAndDD
            ' Bit 2 of the void switches is flipped here, before Save reads them.
            If RenbeTix.Support.cGen.BitCheck(m_VoidSwitches, 2) Then
                m_VoidSwitches = RenbeTix.Support.cGen.BitReset(m_VoidSwitches, 2)
            Else
                m_VoidSwitches = RenbeTix.Support.cGen.BitSet(m_VoidSwitches, 2)
            End If
            Me.Save()
        End Sub

        ''' <summary>
        ''' Copies the current check number and switches into the void fields, with bit 2 flipped,
        ''' and marks the record CheckHold. Save then turns these back into CheckOnly values and
        ''' updates the same row in place.
        ''' </summary>
        Public Sub MarkForReissue()
            m_Status = RenbeTix.Support.cEnum.Status.CheckHold
            m_VoidSwitches = m_Switches
            m_VoidCheckNumber = m_CheckNumber
            If RenbeTix.Support.cGen.BitCheck(m_VoidSwitches, 2) Then
                m_VoidSwitches = RenbeTix.Support.cGen.BitReset(m_VoidSwitches, 2)
            Else
                m_VoidSwitches = RenbeTix.Support.cGen.BitSet(m_VoidSwitches, 2)
            End If
            Me.Save()
        End Sub

        ''' <summary>
        ''' Sets status DDOnly, flips bit 2 of the switches (the bit ModifyText reports as
        ''' exported), and saves. DDOnly matches none of the special branches in Save, so the row is
        ''' updated in place.
        ''' </summary>
        Public Sub ToggleExported()
            m_Status = RenbeTix.Support.cEnum.Status.DDOnly
            If RenbeTix.Support.cGen.BitCheck(m_Switches, 2) Then
                m_Switches = RenbeTix.Support.cGen.BitReset(m_Switches, 2)
            Else
                m_Switches = RenbeTix.Support.cGen.BitSet(m_Switches, 2)
            End If
            Me.Save()
        End Sub

        ''' <summary>
        ''' Builds PayJob lines for this record's aPaJb rows only once; later calls return at once,
        ''' even with a different ab_Full. The query has no ORDER BY, so Index follows the order in
        ''' which the rows come back.
        ''' </summary>
        Public Sub LoadJobs(ByVal ab_Full As Boolean)
            If m_JobsLoaded Then Exit Sub

            Dim oleCmd As New System.Data.OleDb.OleDbCommand
            oleCmd.Connection = AppState.Company.Connection
            oleCmd.CommandText = "SELECT Id FROM aPaJb WHERE IdPa = ?"
            oleCmd.Parameters.AddWithValue("@IdPa", m_Id)
            Dim oleDad As New System.Data.OleDb.OleDbDataAdapter
            oleDad.SelectCommand = oleCmd
            Dim dt_Table As New DataTable
            oleDad.Fill(dt_Table)

            Dim i_Cnt As Integer = 0
            Dim drw_Row As DataRow
            Dim jb_Pa As Reports.PayJob
            For Each drw_Row In dt_Table.Rows
                i_Cnt += 1
                jb_Pa = New Reports.PayJob(drw_Row("Id"), ab_Full)
                jb_Pa.Index = i_Cnt
                m_Jobs.Add(jb_Pa)
            Next

            m_JobsLoaded = True
        End Sub

        ' calc & sum TAX, then subtract tax - leftover can be used for DD 

        Public Sub CalculateTotals(ByVal ab_CalcAmounts As Boolean)
            ' Recomputes gross, tax, net and deposit amounts from the component lines. With
            ' ab_CalcAmounts False the existing component amounts are kept but still rounded.
            ' Hours-based tax pots add each hourly component's own hours.

            ' initialize
            For Each tax As Reports.TaxLine2 In m_Taxes
                ' Pots and CalcFlag are reset so that each tax is computed once per call.
                tax.Pot = 0
                tax.CalcFlag = False
            Next
            m_Hours = 0
            m_GrossPay = 0
            m_NetPay = 0
            m_TaxPot = 0
            m_TaxAmount = 0

            ' sum cmps and cmp pots
            For Each cmp As Reports.PayrollItem In m_Components
                ' Example: an Hourly line with 40 hours at rate 15.25 gives 610.00, and a PctBase
                ' line with 2000 in Hours at rate 5 gives 2000 * 5 / 100 = 100. Only Hourly hours
                ' are added to m_Hours.
                Select Case cmp.Calculation
                    Case RenbeTix.Support.cEnum.CmpCalculation.Hourly
                        If ab_CalcAmounts Then cmp.Amount = cmp.Hours * cmp.Rate
                        m_Hours += cmp.Hours
                    Case RenbeTix.Support.cEnum.CmpCalculation.Piece
                        If ab_CalcAmounts Then cmp.Amount = cmp.Hours * cmp.Rate
                    Case RenbeTix.Support.cEnum.CmpCalculation.PctBase
                        If ab_CalcAmounts Then cmp.Amount = cmp.Hours * cmp.Rate / 100
                End Select
                ' Every component amount is rounded to the cent, whether or not it was just
                ' recalculated.
                cmp.Amount = RenbeTix.Support.cGen.Round(cmp.Amount, RenbeTix.Support.cEnum.Round.OneCent)
                ' Components with the Zero report-code bit set stay out of gross pay but still
                ' feed the tax pots below.
                If (cmp.ReportCode And RenbeTix.Support.cEnum.CmpReportCode.Zero) <> RenbeTix.Support.cEnum.CmpReportCode.Zero Then
                    m_GrossPay += cmp.Amount
                End If
                For Each tax As Reports.TaxLine2 In m_Taxes
                    ' A component feeds a tax when its Flags string has the bit at the tax's
                    ' IdCoTax set. An Hours tax takes only the hours of hourly lines; every other
                    ' tax takes the rounded amount.
                    If RenbeTix.Support.cGen.BitCheck(cmp.Flags, tax.IdCoTax) Then
                        Select Case tax.Calculation
                            Case RenbeTix.Support.cEnum.TaxCalculation.Hours
                                If cmp.Calculation = RenbeTix.Support.cEnum.CmpCalculation.Hourly Then tax.Pot += cmp.Hours
                            Case Else
                                tax.Pot += cmp.Amount
                        End Select
                    End If
                Next
            Next

            ' calc anchor taxes first
            For Each tax As Reports.TaxLine2 In m_Taxes
                ' Anchor taxes go first because their pots and amounts build m_TaxPot and
                ' m_TaxAmount, which the state income calculation receives. Taxes are handled in
                ' list order, so a StateInc calculation only sees the anchors processed before it.
                If Not tax.CalcFlag Then
                    Select Case tax.Anchor
                        Case RenbeTix.Support.cEnum.TaxAnchor.FIC, RenbeTix.Support.cEnum.TaxAnchor.Brackets
                            Me.CalculateTax(tax)
                            m_TaxPot += tax.Pot
                            m_TaxAmount += tax.Amount
                            tax.CalcFlag = True
                        Case RenbeTix.Support.cEnum.TaxAnchor.StateInc
                            Me.CalculateTax(tax)
                            m_TaxAmount += tax.Amount
                            tax.CalcFlag = True
                    End Select
                End If
            Next

            ' calc other taxes
            For Each tax As Reports.TaxLine2 In m_Taxes
                ' The remaining taxes do not add to m_TaxPot or m_TaxAmount.
                If Not tax.CalcFlag Then
                    Me.CalculateTax(tax)
                    tax.CalcFlag = True
                End If
            Next

            ' calc NetPay
            m_NetPay = m_GrossPay
            ' Net pay is gross pay minus every tax amount, so it is negative when taxes exceed
            ' gross.
            For Each tax As Reports.TaxLine2 In m_Taxes
                m_NetPay -= tax.Amount
            Next
            ' calc DD
            Dim d_Leftover As Decimal = m_NetPay    ' leftover after taxes
            m_DDAmount = 0
            For Each dd As Reports.DirectDeposit In m_DDs
                Select Case dd.TransactionCode
                    ' Only the credit transaction codes receive money; a deposit with any other
                    ' code is set to 0.
                    Case RenbeTix.Support.cEnum.DDTransactionCode.CheckingCredit, RenbeTix.Support.cEnum.DDTransactionCode.SavingCredit, RenbeTix.Support.cEnum.DDTransactionCode.GLCredit, RenbeTix.Support.cEnum.DDTransactionCode.LoanCredit
                        Select Case dd.Calculation
                            Case RenbeTix.Support.cEnum.DDCalculation.Dollar
                                ' Rate -1 takes the whole remainder, and a dollar rate is paid in
                                ' full only if it fits. Example: with net 1000, a Dollar line at
                                ' 300 gets 300 and leaves 700.
                                If dd.Rate = -1 Then
                                    dd.Amount = d_Leftover
                                    d_Leftover = 0
                                Else
                                    If dd.Rate <= d_Leftover Then
                                        dd.Amount = dd.Rate
                                    Else
                                        dd.Amount = d_Leftover
                                    End If
                                    d_Leftover -= dd.Amount
                                End If
                            Case RenbeTix.Support.cEnum.DDCalculation.PctOfNet
                                If dd.Rate = -1 Then
                                    dd.Amount = d_Leftover
                                    d_Leftover = 0
                                Else
                                    ' The percentage applies to the full net pay rather than the
                                    ' remainder and is then capped by the remainder. Continuing
                                    ' the example, a PctOfNet line at 50 gives 500 of 1000, which
                                    ' fits in 700 and leaves 200; a final Rate -1 line then takes
                                    ' the 200.
                                    dd.Amount = RenbeTix.Support.cGen.Round((dd.Rate / 100) * m_NetPay, RenbeTix.Support.cEnum.Round.Dollar)
                                    If dd.Amount > d_Leftover Then
                                        dd.Amount = d_Leftover
                                    End If
                                    d_Leftover -= dd.Amount
                                End If
                        End Select
                    Case Else
                        dd.Amount = 0
                End Select
                ' Negative amounts, as when net pay is below zero, are clamped to 0 before being
                ' added to the total.
                If dd.Amount < 0 Then dd.Amount = 0
                m_DDAmount += dd.Amount
            Next

        End Sub

        ''' <summary>
        ''' Sets the Amount of tax_Pa from its Calculation; calculations not listed leave Amount
        ''' unchanged.
        ''' </summary>
        Private Sub CalculateTax(ByVal tax_Pa As Reports.TaxLine2)
            Select Case tax_Pa.Calculation
                ' For these two calculations the amount already on the line is not recalculated;
                ' only the cutoff is applied.
                Case RenbeTix.Support.cEnum.TaxCalculation.PctOfAmount, RenbeTix.Support.cEnum.TaxCalculation.PctOfHours
                    Me.ApplyCutoff(tax_Pa)
                Case RenbeTix.Support.cEnum.TaxCalculation.PctOfPot
                    ' Example: pot 1000 at rate 6.2 gives 62. The result is then rounded with the
                    ' Dollar mode and capped.
                    tax_Pa.Amount = tax_Pa.Pot * tax_Pa.Rate / 100
                    tax_Pa.Amount = RenbeTix.Support.cGen.Round(tax_Pa.Amount, RenbeTix.Support.cEnum.Round.Dollar)
                    Me.ApplyCutoff(tax_Pa)
                Case RenbeTix.Support.cEnum.TaxCalculation.Hours
                    ' Here the pot is a sum of hours, so the rate is an amount per hour.
                    tax_Pa.Amount = tax_Pa.Pot * tax_Pa.Rate
                    tax_Pa.Amount = RenbeTix.Support.cGen.Round(tax_Pa.Amount, RenbeTix.Support.cEnum.Round.Dollar)
                    Me.ApplyCutoff(tax_Pa)
                Case RenbeTix.Support.cEnum.TaxCalculation.FIC
                    ' FIC withholding is handed to PayCheck.CalculateWithholding. The pot, marital
                    ' status, exemptions and rounding go in through a Deduction2, and its computed
                    ' Amount is copied back.
                    Dim fic As New Reports.Deduction2
                    fic.Pot = tax_Pa.Pot
                    fic.MaritalStatus = tax_Pa.MaritalStatus
                    fic.ExemptionsA = tax_Pa.ExemptionsA
                    fic.Calculation = RenbeTix.Support.cEnum.TaxCalculation.FIC
                    fic.Round = tax_Pa.Round
                    Reports.PayCheck.CalculateWithholding(fic, m_Frequency, m_PayDate)
                    tax_Pa.Amount = fic.Amount
                Case RenbeTix.Support.cEnum.TaxCalculation.StateInc
                    Dim state As New Reports.Deduction2
                    state.Pot = tax_Pa.Pot
                    state.MaritalStatus = tax_Pa.MaritalStatus
                    state.ExemptionsA = tax_Pa.ExemptionsA
                    state.TaxState = tax_Pa.TaxState
                    state.Calculation = RenbeTix.Support.cEnum.TaxCalculation.StateInc
                    state.Round = tax_Pa.Round
                    ' State income also receives the anchor totals m_TaxPot and m_TaxAmount
                    ' gathered in CalculateTotals, three zero values and the pay date.
                    Reports.PayCheck.ComputeWithholding(state, m_Frequency, m_TaxPot, m_TaxAmount, 0D, 0D, 0D, m_PayDate)
                    tax_Pa.Amount = state.Amount
            End Select
        End Sub

        ''' <summary>
        ''' Caps a tax so that its year-to-date amount plus this amount does not pass Cutoff. A
        ''' negative Cutoff means no cap, and Calculation values above 1000 are skipped as well.
        ''' </summary>
        Private Sub ApplyCutoff(ByVal tax_Pa As Reports.TaxLine2)

            If tax_Pa.Cutoff < 0 Or tax_Pa.Calculation > 1000 Then Exit Sub
            ' With an empty YTD list, the amount on its own is capped at Cutoff.
            If m_TaxYtd.Count = 0 Then
                If tax_Pa.Amount > tax_Pa.Cutoff Then tax_Pa.Amount = tax_Pa.Cutoff
            Else
                Dim YTDamount As Decimal

                ' A tax missing from the YTD list counts as 0. YTD covers Active records up to
                ' this pay date, so a stored Active copy of this record is already included.
                For Each tax_PYTD As Reports.TaxYtd In Me.m_TaxYtd
                    If tax_PYTD.IdCoTax = tax_Pa.IdCoTax Then
                        YTDamount = tax_PYTD.Amount
                    End If
                Next
                ' Example: cutoff 500, YTD 450 and a computed 80 give 50. With YTD 520 the result
                ' would be -20, which is clamped to 0.
                If YTDamount + tax_Pa.Amount > tax_Pa.Cutoff Then
                    tax_Pa.Amount = tax_Pa.Cutoff - YTDamount
                    If tax_Pa.Amount < 0 Then tax_Pa.Amount = 0
                End If

            End If

        End Sub

        ' update hours amounts

        Public Sub AggregateHours()
            ' Rebuilds each component's hours and amount as the sum of the matching job component
            ' lines (same IdCoCmp) across all loaded jobs; with no jobs loaded, every component
            ' ends at zero.
            For Each cmp_Pa As Reports.PayrollItem In m_Components
                cmp_Pa.Hours = 0
                cmp_Pa.Amount = 0
            Next

            For Each cmp_Pa As Reports.PayrollItem In m_Components
                For Each jb_Pa As Reports.PayJob In m_Jobs
                    For Each jbcmp_Pa As Reports.PayJobComponent In jb_Pa.JbCmpAL
                        If cmp_Pa.IdCoCmp = jbcmp_Pa.IdCoCmp Then
                            cmp_Pa.Hours += jbcmp_Pa.Hours
                            cmp_Pa.Amount += jbcmp_Pa.Amount
                            ' Rate is set to -9999 as soon as a matching job line has a different
                            ' rate, and it stays -9999 for the rest of the loop.
                            If cmp_Pa.Rate <> jbcmp_Pa.Rate Then
                                cmp_Pa.Rate = -9999
                            End If
                        End If
                    Next
                Next
            Next
        End Sub

        Public Property Id() As Integer
            Get
                Return m_Id
            End Get
            Set(ByVal value As Integer)
                m_Id = value
            End Set
        End Property

        Public Property IdRc() As Integer
            Get
                Return m_IdRc
            End Get
            Set(ByVal value As Integer)
                m_IdRc = value
            End Set
        End Property

        Public Property IdDp() As Integer
            Get
                Return m_IdDp
            End Get
            Set(ByVal value As Integer)
                m_IdDp = value
            End Set
        End Property

        Public Property IdCkAct() As Integer
            Get
                Return m_IdCkAct
            End Get
            Set(ByVal value As Integer)
                m_IdCkAct = value
            End Set
        End Property

        Public Property IdUser() As Integer
            Get
                Return m_IdUser
            End Get
            Set(ByVal value As Integer)
                m_IdUser = value
            End Set
        End Property

        Friend Property FormType() As RenbeTix.Support.cEnum.Form1099Type
            Get
                Return m_FormType
            End Get
            Set(ByVal value As RenbeTix.Support.cEnum.Form1099Type)
                m_FormType = value
            End Set
        End Property

        Public Property PayByJob() As Boolean
            Get
                Return m_PayByJob
            End Get
            Set(ByVal value As Boolean)
                m_PayByJob = value
            End Set
        End Property

        Friend Property Status() As RenbeTix.Support.cEnum.Status
            Get
                Return m_Status
            End Get
            Set(ByVal value As RenbeTix.Support.cEnum.Status)
                m_Status = value
            End Set
        End Property

        Public Property CheckNumber() As Integer
            Get
                Return m_CheckNumber
            End Get
            Set(ByVal value As Integer)
                m_CheckNumber = value
            End Set
        End Property

        Public Property Cleared() As Boolean
            Get
                Return m_Cleared
            End Get
            Set(ByVal value As Boolean)
                m_Cleared = value
            End Set
        End Property

        Public Property GrossPay() As Decimal
            Get
                Return m_GrossPay
            End Get
            Set(ByVal value As Decimal)
                m_GrossPay = value
            End Set
        End Property

        Public Property DDAmount() As Decimal
            Get
                Return m_DDAmount
            End Get
            Set(ByVal value As Decimal)
                m_DDAmount = value
            End Set
        End Property

        Public Property NetPay() As Decimal
            Get
                Return m_NetPay
            End Get
            Set(ByVal value As Decimal)
                m_NetPay = value
            End Set
        End Property

        Public Property PayDate() As Date
            Get
                Return m_PayDate
            End Get
            Set(ByVal value As Date)
                m_PayDate = value
            End Set
        End Property

        Public Property BeginDate() As Date
            Get
                Return m_BeginDate
            End Get
            Set(ByVal value As Date)
                m_BeginDate = value
            End Set
        End Property

        Public Property EndDate() As Date
            Get
                Return m_EndDate
            End Get
            Set(ByVal value As Date)
                m_EndDate = value
            End Set
        End Property

        Friend Property Frequency() As RenbeTix.Support.cEnum.Frequency
            Get
                Return m_Frequency
            End Get
            Set(ByVal value As RenbeTix.Support.cEnum.Frequency)
                m_Frequency = value
            End Set
        End Property

        Public Property Switches() As String
            Get
                Return m_Switches
            End Get
            Set(ByVal value As String)
                m_Switches = value
            End Set
        End Property

        ''' <summary>
        ''' Combines 1 for any Hourly, 2 for any Piece and 4 for any PctBase component. A record
        ''' with hourly and piece lines yields 3, which HoursAsString turns into text.
        ''' </summary>
        Public ReadOnly Property HoursMap() As String
            Get
                Dim i_Map As Integer
                For Each cmp_Pa As Reports.PayrollItem In m_Components
                    Select Case cmp_Pa.Calculation
                        Case RenbeTix.Support.cEnum.CmpCalculation.Hourly
                            i_Map = i_Map Or 1
                        Case RenbeTix.Support.cEnum.CmpCalculation.Piece
                            i_Map = i_Map Or 2
                        Case RenbeTix.Support.cEnum.CmpCalculation.PctBase
                            i_Map = i_Map Or 4
                    End Select
                Next
                Return RenbeTix.Support.cGen.HoursAsString(i_Map, False)
            End Get
        End Property

        ''' <summary>
        ''' The setter replaces the list object itself, and Save and CalculateTotals use whatever
        ''' list is set.
        ''' </summary>
        Public Property Components() As ArrayList
            Get
                Return m_Components
            End Get
            Set(ByVal value As ArrayList)
                m_Components = value
            End Set
        End Property

        ''' <summary>
        ''' Filled only by LoadYtdTotals.
        ''' </summary>
        Public ReadOnly Property ComponentYtd() As ArrayList
            Get
                Return m_ComponentYtd
            End Get
        End Property

        Public Property Taxes() As ArrayList
            Get
                Return m_Taxes
            End Get
            Set(ByVal value As ArrayList)
                m_Taxes = value
            End Set
        End Property

        Public ReadOnly Property TaxYtd() As ArrayList
            Get
                Return m_TaxYtd
            End Get
        End Property

        ''' <summary>
        ''' Returns the same list as m_DDs; Save uses this name when it clears child Ids.
        ''' </summary>
        Public Property DDAL() As ArrayList
            Get
                Return m_DDs
            End Get
            Set(ByVal value As ArrayList)
                m_DDs = value
            End Set
        End Property

        Public Property Jobs() As ArrayList
            Get
                Return m_Jobs
            End Get
            Set(ByVal value As ArrayList)
                m_Jobs = value
            End Set
        End Property

        Public ReadOnly Property JobsLoaded() As Boolean
            Get
                Return m_JobsLoaded
            End Get
        End Property

        ''' <summary>
        ''' Input for the CheckAndDD and CheckHold branches of Save. RequestVoid expects it and
        ''' VoidSwitches to be set beforehand, while MarkForReissue fills both itself.
        ''' </summary>
        Public WriteOnly Property VoidCheckNumber() As Integer
            Set(ByVal value As Integer)
                m_VoidCheckNumber = value
            End Set
        End Property

        Public WriteOnly Property VoidSwitches() As String
            Set(ByVal value As String)
                m_VoidSwitches = value
            End Set
        End Property

        ''' <summary>
        ''' Builds a notice from the check number and switch bits 0, 1 and 2, and returns an empty
        ''' string when none apply. Example: check number 1201 with bit 1 set gives the check-number
        ''' sentence followed by the direct deposit sentence.
        ''' </summary>
        Public ReadOnly Property ModifyText() As String
            Get
                Dim b_HasCheckNumber As Boolean = m_CheckNumber >= 0
                Dim b_Printed As Boolean = RenbeTix.Support.cGen.BitCheck(m_Switches, 0)
                Dim b_DDProcessed As Boolean = RenbeTix.Support.cGen.BitCheck(m_Switches, 1)
                Dim b_Exported As Boolean = RenbeTix.Support.cGen.BitCheck(m_Switches, 2)
                Dim s_Text As String = ""
                If b_HasCheckNumber Or b_Printed Then
                    If b_HasCheckNumber And b_Printed Then
                        s_Text = "This record has been assigned a check number and the check has been printed. "
                    ElseIf b_HasCheckNumber Then
                        s_Text = "This record has been assigned a check number. "
                    Else
                        s_Text = "A check for this record has been printed. "
                    End If
                End If
                If b_DDProcessed Then
                    s_Text &= "The direct deposit data for this record has already been processed. "
                End If
                If b_Exported Then
                    s_Text &= "The data in this record has been exported. "
                End If
                Return s_Text
            End Get
        End Property

#End Region

        ' record fields
        Private m_Id As Integer
        ''' <summary>
        ''' Links the record to its aRc row; YTD totals gather every Active aPa row that shares this
        ''' value.
        ''' </summary>
        Private m_IdRc As Integer
        Private m_IdDp As Integer
        Private m_IdCkAct As Integer
        Private m_IdUser As Integer
        Private m_FormType As RenbeTix.Support.cEnum.Form1099Type
        Private m_PayByJob As Boolean
        Private m_Status As RenbeTix.Support.cEnum.Status
        Private m_PayDate As Date
        Private m_CheckNumber As Integer
        Private m_Cleared As Boolean
        Private m_BeginDate As Date
        Private m_EndDate As Date
        Private m_Frequency As RenbeTix.Support.cEnum.Frequency
        Private m_GrossPay As Decimal
        Private m_DDAmount As Decimal
        Private m_NetPay As Decimal
        ''' <summary>
        ''' A bit string handled through cGen. Bit 0 is read as printed, bit 1 as direct deposit
        ''' processed and bit 2 as exported.
        ''' </summary>
        Private m_Switches As String                  ' switches

        ' collections
        Private m_Components As ArrayList = New ArrayList     ' components
        Private m_Taxes As ArrayList = New ArrayList          ' taxes and deductions
        Private m_DDs As ArrayList = New ArrayList            ' direct deposits
        Private m_ComponentYtd As ArrayList = New ArrayList   ' component ytd
        Private m_TaxYtd As ArrayList = New ArrayList         ' tax ytd
        Private m_Jobs As ArrayList = New ArrayList           ' jobs
        Private m_JobsLoaded As Boolean                       ' flags if jobs have been loaded

        ' support fields
        Private m_TaxPot As Decimal           ' tax pot
        ''' <summary>
        ''' Together with m_TaxPot, summed from anchor taxes in CalculateTotals and passed to the
        ''' state income calculation.
        ''' </summary>
        Private m_TaxAmount As Decimal        ' tax amount
        Private m_Hours As Decimal            ' hourly hours
        ''' <summary>
        ''' Read by Save in the CheckAndDD and CheckHold branches.
        ''' </summary>
        Private m_VoidCheckNumber As Integer  ' check number before update
        Private m_VoidSwitches As String      ' switches before update

    End Class

End Namespace
