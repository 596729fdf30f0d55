Imports RenbeTix.Support
Imports RenbeTix.Support.cEnum

Namespace Reports

    ''' <summary>
    ''' One tax or deduction deposit payment, a row in aPmt, with its category lines (PaymentLine) in
    ''' LineAL. Title, TaxDed, Anchor and ProgramMode are only filled by the new-payment constructor
    ''' or when loading with ab_GetTitle True.
    ''' </summary>
    Friend Class TaxDeposit

        Private mi_Id As Integer
        Private mi_IdCoDpo As Integer
        Private mi_IdCkAct As Integer
        Private me_Status As RenbeTix.Support.cEnum.Status

        Private mi_MonthApply As Integer
        Private mi_QuarterApply As Integer
        Private md_DateOfPayment As Date
        Private mi_CheckNumber As Integer
        Private mc_PaymentAmount As Decimal
        Private mc_ApplyAmount As Decimal
        Private mb_Cleared As Boolean

        Private mb_DDIsActive As Boolean
        Private ms_DDBankACH As String
        Private ms_DDAccount As String
        Private me_DDTransactionCode As RenbeTix.Support.cEnum.DDTransactionCode
        Private mc_DDAmount As Decimal
        Private mb_DDCleared As Boolean
        Private mb_DDIsProcessed As Boolean

        Private mb_EFTPSIsActive As Boolean
        Private ms_EFTPSNumber As String
        Private mc_EFTPSAmount As Decimal
        Private mb_EFTPSCleared As Boolean
        Private me_EFTPSBatchStatus As RenbeTix.Support.cEnum.Status

        Private ms_Switches As String
        Private mo_LineAL As New ArrayList

        'Extra properties
        Private ms_Title As String
        Private me_TaxDed As cEnum.TaxDeductionKind
        Private me_Anchor As cEnum.DpoAnchor
        Private me_ProgramMode As cEnum.ProgramMode

        ''' <summary>
        ''' ai_IdCoDpo picks the deposit setup. The direct-deposit bank, account and code come from it,
        ''' and the period and payment date default to today. Nothing is written until Save.
        ''' </summary>
        Public Sub New(ByVal ai_IdCoDpo As Integer)
            'Create a new object ready to be saved from within Pmt Processing

            Dim lo_Cmd As OleDb.OleDbCommand
            Dim lo_Da As OleDb.OleDbDataAdapter
            Dim lo_Dt As DataTable
            Dim lo_Row As DataRow
            Dim lo_CoDpo As DpoRecord
            Dim lo_PmtLine As PaymentLine

            lo_CoDpo = New DpoRecord(ai_IdCoDpo)

            ms_Title = lo_CoDpo.Title
            me_TaxDed = lo_CoDpo.TaxDed
            me_Anchor = lo_CoDpo.Anchor
            me_ProgramMode = lo_CoDpo.ProgramMode

            mi_Id = 0
            mi_IdCoDpo = lo_CoDpo.Id
            mi_IdCkAct = lo_CoDpo.IdCkAct
            me_Status = Status.Active
            mi_MonthApply = Month(Today)
            mi_QuarterApply = cGen.Quarter(Today)
            md_DateOfPayment = Today
            mi_CheckNumber = -1
            mc_PaymentAmount = 0
            mc_ApplyAmount = 0
            mb_Cleared = False

            mb_DDIsActive = lo_CoDpo.DDIsActive
            ms_DDBankACH = lo_CoDpo.DDBankACH
            ms_DDAccount = lo_CoDpo.DDAccount
            me_DDTransactionCode = lo_CoDpo.DDTransactionCode
            mc_DDAmount = 0
            mb_DDCleared = False
            mb_DDIsProcessed = False

            mb_EFTPSIsActive = False
            ms_EFTPSNumber = ""
            mc_EFTPSAmount = 0
            mb_EFTPSCleared = False
            me_EFTPSBatchStatus = Status.IsNew
            'End of properties

            ms_Switches = "00"

            lo_Cmd = New OleDb.OleDbCommand
            lo_Cmd.Connection = AppState.Company.Connection
            ' There is one line per category of this deposit setup, in ListPosition order, so LineAL
            ' follows the same order as the setup.
            lo_Cmd.CommandText = "SELECT Id FROM aCoDpoLine WHERE IdCoDpo = " & mi_IdCoDpo & " ORDER BY ListPosition"
            lo_Da = New OleDb.OleDbDataAdapter
            lo_Da.SelectCommand = lo_Cmd

            lo_Dt = New DataTable
            lo_Da.Fill(lo_Dt)
            For Each lo_Row In lo_Dt.Rows
                ' This passes an aCoDpoLine Id, so the one-argument PaymentLine constructor makes an
                ' unsaved line for that category. The constructor below passes aPmtLine Ids with True
                ' instead.
                lo_PmtLine = New PaymentLine(CInt(lo_Row.Item("Id")))
                mo_LineAL.Add(lo_PmtLine)
            Next

        End Sub

        ''' <summary>
        ''' If no aPmt row has ai_Id, every field keeps its default and mi_Id stays 0. The line query
        ''' then uses IdPmt 0, and a later Save would insert a new row. LineAL is filled from the join,
        ''' so only lines whose category still exists in aCoDpoLine are loaded.
        ''' </summary>
        Public Sub New(ByVal ai_Id As Integer, ByVal ab_GetTitle As Boolean)
            'Get all our data and load a pmt from the db

            Dim lo_Cmd As OleDb.OleDbCommand
            Dim lo_Da As OleDb.OleDbDataAdapter
            Dim lo_Dr As OleDb.OleDbDataReader
            Dim lo_Dt As DataTable
            Dim lo_Row As DataRow
            Dim lo_CoDpo As DpoRecord
            Dim lo_PmtLine As PaymentLine

            lo_Cmd = New OleDb.OleDbCommand
            lo_Cmd.Connection = AppState.Company.Connection
            lo_Cmd.CommandText = "SELECT * FROM aPmt WHERE Id = " & ai_Id
            lo_Dr = lo_Cmd.ExecuteReader
            Do While lo_Dr.Read
                mi_Id = CInt(lo_Dr.Item("Id"))
                mi_IdCoDpo = CInt(lo_Dr.Item("IdCoDpo"))
                mi_IdCkAct = CInt(lo_Dr.Item("IdCkAct"))
                me_Status = CType(lo_Dr.Item("Status"), RenbeTix.Support.cEnum.Status)
                mi_MonthApply = CInt(lo_Dr.Item("MonthApply"))
                mi_QuarterApply = CInt(lo_Dr.Item("QuarterApply"))
                md_DateOfPayment = CDate(lo_Dr.Item("DateOfPayment"))
                mi_CheckNumber = CInt(lo_Dr.Item("CheckNumber"))
                mc_PaymentAmount = CDec(lo_Dr.Item("PaymentAmount"))
                mc_ApplyAmount = CDec(lo_Dr.Item("ApplyAmount"))
                mb_Cleared = CBool(lo_Dr.Item("Cleared"))
                mb_DDIsActive = CBool(lo_Dr.Item("DDIsActive"))
                ' CStr of a DBNull value throws, so DDBankACH, DDAccount, EFTPSNumber and Switches
                ' must hold a value in the row.
                ms_DDBankACH = CStr(lo_Dr.Item("DDBankACH"))
                ms_DDAccount = CStr(lo_Dr.Item("DDAccount"))
                me_DDTransactionCode = CType(lo_Dr.Item("DDTransactionCode"), RenbeTix.Support.cEnum.DDTransactionCode)
                mc_DDAmount = CDec(lo_Dr.Item("DDAmount"))
                mb_DDCleared = CBool(lo_Dr.Item("DDCleared"))
                mb_DDIsProcessed = CBool(lo_Dr.Item("DDIsProcessed"))
                mb_EFTPSIsActive = CBool(lo_Dr.Item("EFTPSIsActive"))
                ms_EFTPSNumber = CStr(lo_Dr.Item("EFTPSNumber"))
                mc_EFTPSAmount = CDec(lo_Dr.Item("EFTPSAmount"))
                mb_EFTPSCleared = CBool(lo_Dr.Item("EFTPSCleared"))
                me_EFTPSBatchStatus = CType(lo_Dr.Item("EFTPSBatchStatus"), RenbeTix.Support.cEnum.Status)
                ms_Switches = CStr(lo_Dr.Item("Switches"))
            Loop
            lo_Dr.Close()

            lo_Cmd.CommandText = "SELECT aPmtLine.Id FROM aCoDpoLine " & _
                "INNER JOIN aPmtLine ON aCoDpoLine.Id = aPmtLine.IdCoDpoLine " & _
                "WHERE IdPmt = " & mi_Id & " ORDER BY ListPosition"
            lo_Da = New OleDb.OleDbDataAdapter
            lo_Da.SelectCommand = lo_Cmd
            lo_Dt = New DataTable
            lo_Da.Fill(lo_Dt)
            For Each lo_Row In lo_Dt.Rows
                lo_PmtLine = New PaymentLine(CInt(lo_Row.Item("Id")), True)
                mo_LineAL.Add(lo_PmtLine)
            Next

            ' Without ab_GetTitle, Title stays Nothing and TaxDed, Anchor and ProgramMode keep their
            ' enum defaults.
            If ab_GetTitle = True Then
                'This is only currently needed for the Form-941, which is why the
                'return object includes object-level info for the CoDpo, not more.
                lo_CoDpo = New DpoRecord(mi_IdCoDpo)
                ms_Title = lo_CoDpo.Title
                me_TaxDed = lo_CoDpo.TaxDed
                me_Anchor = lo_CoDpo.Anchor
                me_ProgramMode = lo_CoDpo.ProgramMode
            End If

        End Sub

        Public Sub Save()

            Dim lo_Cmd As OleDb.OleDbCommand
            Dim lo_Da As OleDb.OleDbDataAdapter
            Dim lo_Du As OleDb.OleDbCommandBuilder
            Dim lo_Dt As DataTable
            Dim lo_Row As DataRow
            Dim ls_Switches As String
            Dim lo_Pmtl As PaymentLine

            lo_Cmd = New OleDb.OleDbCommand
            lo_Cmd.Connection = AppState.Company.Connection
            ' When mi_Id is 0 this matches no row, but Fill still gives the table its columns, so
            ' NewRow below has the right schema.
            lo_Cmd.CommandText = "SELECT TOP 1 * FROM aPmt WHERE Id = " & mi_Id
            lo_Da = New OleDb.OleDbDataAdapter
            lo_Da.SelectCommand = lo_Cmd
            ' The builder makes the insert and update commands that Update uses from this SELECT. The
            ' SELECT must keep returning the Id key column for the update command to work.
            lo_Du = New OleDb.OleDbCommandBuilder(lo_Da)
            lo_Dt = New DataTable
            lo_Da.Fill(lo_Dt)

            'If this is a check that was originally created manually, and the user is now
            'changing it to a check created on the computer, then we have to back it out
            'of the original, change its id to zero, and save it as if it is new.
            If me_Status = Status.Modified Then
                ' This branch needs mi_Id to name a stored row, because Rows(0) only exists when the
                ' SELECT found one. The old row is updated in place, keeping Status Modified and
                ' switch bit 2 flipped, before anything below reuses the table.
                lo_Row = lo_Dt.Rows(0)
                lo_Row.Item("Status") = Status.Modified
                If cGen.BitCheck(ms_Switches, 2) = True Then
                    ls_Switches = cGen.BitReset(ms_Switches, 2)
                Else
                    ls_Switches = cGen.BitSet(ms_Switches, 2)
                End If
                lo_Row.Item("Switches") = ls_Switches
                lo_Da.Update(lo_Dt)

                ' The order matters here. The old row was written above with the current Id, so only
                ' now can the Ids be cleared. With mi_Id and every line's Id and IdPmt at 0, the rest
                ' of Save inserts a new payment and new lines instead of overwriting the old ones.
                mi_Id = 0
                ' The new row is always saved with bit 2 cleared, whatever it held before. The old row
                ' above got the flipped value.
                ms_Switches = cGen.BitReset(ms_Switches, 2)
                me_Status = Status.Active
                For Each lo_Pmtl In mo_LineAL
                    lo_Pmtl.Id = 0
                    lo_Pmtl.IdPmt = 0
                Next
            End If

            'Get the row object.
            If mi_Id = 0 Then
                lo_Row = lo_Dt.NewRow
            Else
                lo_Row = lo_Dt.Rows(0)
            End If

            'Load all the data into the row object.
            lo_Row.Item("IdCoDpo") = mi_IdCoDpo
            lo_Row.Item("IdCkAct") = mi_IdCkAct
            lo_Row.Item("Status") = me_Status
            lo_Row.Item("MonthApply") = mi_MonthApply
            lo_Row.Item("QuarterApply") = mi_QuarterApply
            lo_Row.Item("DateOfPayment") = md_DateOfPayment
            lo_Row.Item("CheckNumber") = mi_CheckNumber
            lo_Row.Item("PaymentAmount") = mc_PaymentAmount
            lo_Row.Item("ApplyAmount") = mc_ApplyAmount
            lo_Row.Item("Cleared") = mb_Cleared
            lo_Row.Item("DDIsActive") = mb_DDIsActive
            lo_Row.Item("DDBankACH") = ms_DDBankACH
            lo_Row.Item("DDAccount") = ms_DDAccount
            lo_Row.Item("DDTransactionCode") = me_DDTransactionCode
            lo_Row.Item("DDAmount") = mc_DDAmount
            lo_Row.Item("DDCleared") = mb_DDCleared
            lo_Row.Item("DDIsProcessed") = mb_DDIsProcessed
            lo_Row.Item("EFTPSIsActive") = mb_EFTPSIsActive
            lo_Row.Item("EFTPSNumber") = ms_EFTPSNumber
            lo_Row.Item("EFTPSAmount") = mc_EFTPSAmount
            lo_Row.Item("EFTPSCleared") = mb_EFTPSCleared
            lo_Row.Item("EFTPSBatchSTatus") = me_EFTPSBatchStatus
            lo_Row.Item("Switches") = ms_Switches

            'If necessary, add the row object back into the table (which updates).
            If mi_Id = 0 Then lo_Dt.Rows.Add(lo_Row)
            lo_Da.Update(lo_Dt)

            'If we did just do the addition update, then we need to get the new-new ID 
            'and resave the collection too.
            If mi_Id = 0 Then
                ' This must run right after the insert and before any line is saved: @@IDENTITY gives
                ' the last identity made on this connection, and each line's Save inserts into
                ' aPmtLine, which would replace it. ExecuteScalar takes the first row, and every row
                ' holds the same value.
                lo_Cmd.CommandText = "SELECT @@IDENTITY AS IdNew FROM aPmt"
                mi_Id = CInt(lo_Cmd.ExecuteScalar)
            End If
            ' Lines are written on every Save, not only after an insert. Each line gets the payment's
            ' Id first. A line with Id 0 is inserted and the rest are updated, so the lines must be
            ' saved after the payment's Id is known.
            For Each lo_Pmtl In mo_LineAL
                lo_Pmtl.IdPmt = mi_Id
                lo_Pmtl.Save()
            Next

        End Sub

        ''' <summary>
        ''' Only CheckNumber is written. Any other change to this object stays unsaved until Save runs.
        ''' </summary>
        Public Sub UpdateCheckNumber()
            'Quick special save.  Doesn't even look at the Status.

            Dim lo_Cmd As New OleDb.OleDbCommand
            lo_Cmd.Connection = AppState.Company.Connection
            lo_Cmd.CommandText = "UPDATE aPmt SET CheckNumber = " & mi_CheckNumber & " WHERE Id = " & mi_Id
            lo_Cmd.ExecuteNonQuery()

        End Sub

        ''' <summary>
        ''' Only the stored row is read and written. ms_Switches is not changed here, so a later Save
        ''' writes its own copy of Switches over this value. mi_Id must name a saved row.
        ''' </summary>
        Friend Sub SetSwitch(ByVal ae_Switch As PySwitches, ByVal ab_State As Boolean)
            'Take a switch named by enum and set it to true or false.  Note that it 
            'is the only sub available for this.  There are no ability to move this
            'switch seperately from any others.

            Dim lo_Cmd As New OleDb.OleDbCommand
            Dim ls_Switches As String

            'Get
            lo_Cmd.CommandText = "SELECT Switches FROM aPmt WHERE Id = " & mi_Id
            lo_Cmd.Connection = AppState.Company.Connection
            ls_Switches = CStr(lo_Cmd.ExecuteScalar)

            'Modify
            ls_Switches = cGen.BitSetAs(ls_Switches, CInt(ae_Switch), ab_State)

            'Reset
            lo_Cmd.CommandText = "UPDATE aPmt SET Switches = ?" & _
                " WHERE ID = " & mi_Id
            ' OleDb binds "?" markers by position, so the parameter name is not used to match.
            lo_Cmd.Parameters.AddWithValue("@Switches", ls_Switches)
            lo_Cmd.ExecuteNonQuery()

        End Sub

        ''' <summary>
        ''' The row is not removed. It is saved with Status Deleted and bit 2 flipped, so an unsaved
        ''' payment with mi_Id 0 is inserted with that status.
        ''' </summary>
        Public Sub Delete()
            'Mark this check for deletion from the database.

            me_Status = Status.Deleted
            If cGen.BitCheck(ms_Switches, 2) = True Then
                ms_Switches = cGen.BitReset(ms_Switches, 2)
            Else
                ms_Switches = cGen.BitSet(ms_Switches, 2)
            End If

            Me.Save()

        End Sub

        ''' <summary>
        ''' The same as Delete apart from the status. Bit 2 is flipped, not set, so its stored value
        ''' depends on what it held before.
        ''' </summary>
        Public Sub Void()
            'Mark this check as voided in the database.

            me_Status = Status.Voided
            If cGen.BitCheck(ms_Switches, 2) = True Then
                ms_Switches = cGen.BitReset(ms_Switches, 2)
            Else
                ms_Switches = cGen.BitSet(ms_Switches, 2)
            End If

            Me.Save()

        End Sub

        ''' <summary>
        ''' The result lists only rows with aPmt.Status 1. ai_IdInclude is -1 for every payment, -2 for
        ''' TaxDed 1, -3 for TaxDed 2, and any other value is taken as an aCoDpo Id.
        ''' </summary>
        Public Shared Function PmtSelect(ByVal ai_IdInclude As Integer, ByVal ai_IndexPeriod As Integer, ByVal ai_IndexSortBy As Integer, ByVal ai_IndexSortOrder As Integer) As String
            'We have to do all this here instead of in the form class in order
            'to save time on processing.  If we managed 1000's of checks in that
            'class, it would be brutally slow.

            Dim ls_Order As String
            Dim ls_Sql As String

            ls_Sql = "SELECT aCoDpo.Title, aPmt.Id, aPmt.Status, " & _
                "QuarterApply, MonthApply, DateOfPayment, " & _
                "CheckNumber, PaymentAmount, EFTPSIsActive, EFTPSNumber " & _
                "FROM aCoDpo INNER JOIN aPmt ON aCoDpo.Id = aPmt.IdCoDpo " & _
                "WHERE aPmt.Status = " & 1 & " AND "

            Select Case ai_IdInclude
                Case -1
                    ls_Sql &= "aPmt.Id > 0 "
                Case -2
                    ls_Sql &= "aCoDpo.TaxDed = " & 1 & " "
                Case -3
                    ls_Sql &= "aCoDpo.TaxDed = " & 2 & " "
                Case Else
                    ls_Sql &= "aCoDpo.Id = " & ai_IdInclude & " "
            End Select

            ' Case 0 adds no filter. Values 1 to 4 compare QuarterApply with the index minus 1, so
            ' index 2 gives QuarterApply = 1. Values of 5 or more compare MonthApply with the index
            ' minus 4, so index 5 gives month 1 and index 16 gives month 12.
            Select Case ai_IndexPeriod
                Case 0
                    'All, so add nothing
                Case Is < 5
                    'Values 1-4; must be quarter
                    ls_Sql &= "AND QuarterApply = " & ai_IndexPeriod - 1
                Case Else
                    'Must be months
                    ls_Sql &= "AND MonthApply = " & ai_IndexPeriod - 4
            End Select

            ' Only a value of 1 gives descending order, and it applies to the first sort key only.
            ' DateOfPayment, as the second key, always stays ascending.
            If ai_IndexSortOrder = 1 Then
                ls_Order = " DESC "
            Else
                ls_Order = " "
            End If

            ' A value outside 0 to 5 adds no ORDER BY, so the rows come in whatever order the database
            ' returns.
            Select Case ai_IndexSortBy
                Case 0
                    ls_Sql &= " ORDER BY ListPosition" & ls_Order & ", DateOfPayment"
                Case 1
                    ls_Sql &= " ORDER BY QuarterApply" & ls_Order & ", DateOfPayment"
                Case 2
                    ls_Sql &= " ORDER BY MonthApply" & ls_Order & ", DateOfPayment"
                Case 3
                    ls_Sql &= " ORDER BY DateOfPayment" & ls_Order
                Case 4
                    ls_Sql &= " ORDER BY CheckNumber" & ls_Order & ", DateOfPayment"
                Case 5
                    ls_Sql &= " ORDER BY PaymentAmount" & ls_Order & ", DateOfPayment"
            End Select

            Return ls_Sql

        End Function

            ''' <summary>
        ''' Writes only the EFTPS batch status, as the EFTPS batch setup sets it.
        ''' </summary>
        Public Sub SaveStatus()
            Dim lo_Cmd As New OleDb.OleDbCommand
            lo_Cmd.Connection = AppState.Company.Connection
            lo_Cmd.CommandText = "UPDATE aPmt SET EFTPSBatchStatus = ? WHERE Id = ?"
            lo_Cmd.Parameters.AddWithValue("@EFTPSBatchStatus", CInt(me_EFTPSBatchStatus))
            lo_Cmd.Parameters.AddWithValue("@Id", mi_Id)
            lo_Cmd.ExecuteNonQuery()
        End Sub

    '============================================================================
        'Properties
        '============================================================================

        Public Property Id() As Integer
            Get
                Return mi_Id
            End Get
            Set(ByVal Value As Integer)
                mi_Id = Value
            End Set
        End Property

        Public Property IdCoDpo() As Integer
            Get
                Return mi_IdCoDpo
            End Get
            Set(ByVal Value As Integer)
                mi_IdCoDpo = Value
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

        Friend Property Status() As RenbeTix.Support.cEnum.Status
            Get
                Return me_Status
            End Get
            Set(ByVal Value As cEnum.Status)
                me_Status = Value
            End Set
        End Property

        Public Property MonthApply() As Integer
            Get
                Return mi_MonthApply
            End Get
            Set(ByVal Value As Integer)
                mi_MonthApply = Value
            End Set
        End Property

        Public Property QuarterApply() As Integer
            Get
                Return mi_QuarterApply
            End Get
            Set(ByVal Value As Integer)
                mi_QuarterApply = Value
            End Set
        End Property

        Public Property DateOfPayment() As Date
            Get
                Return md_DateOfPayment
            End Get
            Set(ByVal Value As Date)
                md_DateOfPayment = Value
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

        Public Property PaymentAmount() As Decimal
            Get
                Return mc_PaymentAmount
            End Get
            Set(ByVal Value As Decimal)
                mc_PaymentAmount = Value
            End Set
        End Property

        Public Property ApplyAmount() As Decimal
            Get
                Return mc_ApplyAmount
            End Get
            Set(ByVal Value As Decimal)
                mc_ApplyAmount = Value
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

        Public Property DDIsActive() As Boolean
            Get
                Return mb_DDIsActive
            End Get
            Set(ByVal Value As Boolean)
                mb_DDIsActive = Value
            End Set
        End Property

        Public Property DDBankACH() As String
            Get
                Return ms_DDBankACH
            End Get
            Set(ByVal Value As String)
                ms_DDBankACH = Value
            End Set
        End Property

        Public Property DDAccount() As String
            Get
                Return ms_DDAccount
            End Get
            Set(ByVal Value As String)
                ms_DDAccount = Value
            End Set
        End Property

        Friend Property DDTransactionCode() As RenbeTix.Support.cEnum.DDTransactionCode
            Get
                Return me_DDTransactionCode
            End Get
            Set(ByVal Value As RenbeTix.Support.cEnum.DDTransactionCode)
                me_DDTransactionCode = Value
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

        Public Property DDCleared() As Boolean
            Get
                Return mb_DDCleared
            End Get
            Set(ByVal Value As Boolean)
                mb_DDCleared = Value
            End Set
        End Property

        Public Property DDIsProcessed() As Boolean
            Get
                Return mb_DDIsProcessed
            End Get
            Set(ByVal Value As Boolean)
                mb_DDIsProcessed = Value
            End Set
        End Property

        Public Property EFTPSIsActive() As Boolean
            Get
                Return mb_EFTPSIsActive
            End Get
            Set(ByVal Value As Boolean)
                mb_EFTPSIsActive = Value
            End Set
        End Property

        Public Property EFTPSNumber() As String
            Get
                Return ms_EFTPSNumber
            End Get
            Set(ByVal Value As String)
                ms_EFTPSNumber = Value
            End Set
        End Property

        Public Property EFTPSAmount() As Decimal
            Get
                Return mc_EFTPSAmount
            End Get
            Set(ByVal Value As Decimal)
                mc_EFTPSAmount = Value
            End Set
        End Property

        Public Property EFTPSCleared() As Boolean
            Get
                Return mb_EFTPSCleared
            End Get
            Set(ByVal Value As Boolean)
                mb_EFTPSCleared = Value
            End Set
        End Property

        Public Property EFTPSBatchStatus() As RenbeTix.Support.cEnum.Status
            Get
                Return me_EFTPSBatchStatus
            End Get
            Set(ByVal Value As RenbeTix.Support.cEnum.Status)
                me_EFTPSBatchStatus = Value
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
        ''' Save iterates this list as PaymentLine, so a replacement list must hold only PaymentLine
        ''' items.
        ''' </summary>
        Public Property LineAL() As ArrayList
            Get
                Return mo_LineAL
            End Get
            Set(ByVal Value As ArrayList)
                mo_LineAL = Value
            End Set
        End Property

        'Extra properties
        Public ReadOnly Property Title() As String
            Get
                Return ms_Title
            End Get
        End Property

        Friend ReadOnly Property TaxDed() As cEnum.TaxDeductionKind
            Get
                Return me_TaxDed
            End Get
        End Property

        Friend ReadOnly Property Anchor() As RenbeTix.Support.cEnum.DpoAnchor
            Get
                Return me_Anchor
            End Get
        End Property

        Friend ReadOnly Property ProgramMode() As cEnum.ProgramMode
            Get
                Return me_ProgramMode
            End Get
        End Property

    End Class

End Namespace
