' Holds one employee's direct-deposit instruction as a row of aEmDD: the BankACH value, the
' account, how the amount is calculated, the rate, an active flag and a transaction code. A record
' built from an employee Id starts with defaults and Id 0, while the other constructor loads an
' existing row. Save inserts, updates or deletes that row through the shared AppContext.gDatabase
' connection, and Status chooses the action.
Imports RenbeTix.Support.cEnum

Namespace Reports

Class DirectDepositRecord
    ''' <summary>
    ''' Stays zero until Save inserts the row and reads back its identity.
    ''' </summary>
    Private mnId As Integer
    Private mnIdEm As Integer
    ''' <summary>
    ''' Persisted in the Status column and reloaded by the Id constructor. Save acts only on Active
    ''' and Deleted, so a row loaded with any other status is left untouched.
    ''' </summary>
    Private msStatus As Status
    Private mnListPosition As Integer
    Private msBankACH As String
    Private msAccount As String
    Private msCalculation As DDCalculation
    Private mdeRate As Decimal
    Private mbIsActive As Boolean
    Private msTransactionCode As DDTransactionCode

    ''' <summary>
    ''' Builds an unsaved record for employee ai_IdEm with an empty bank and account, CheckAmount
    ''' calculation, a Rate of -1, IsActive True, and a checking-deposit transaction code with no
    ''' prenote.
    ''' </summary>
    Public Sub New(ByVal ai_IdEm As Integer)
        mnId = 0
        mnIdEm = ai_IdEm
        msStatus = Status.Active
        mnListPosition = 0
        msBankACH = ""
        msAccount = ""
        msCalculation = DDCalculation.CheckAmount
        mdeRate = -1
        mbIsActive = True
        msTransactionCode = DDTransactionCode.CheckingDepositWithNoPrenote
    End Sub
    ''' <summary>
    ''' This constructor reads through AppContext.gDatabase.Connection, not ao_CNN. If no row has this Id,
    ''' the field reads after Read throw. A DBNull in any column fails its CType.
    ''' </summary>
    Public Sub New(ByRef ao_CNN As OleDb.OleDbConnection, ByVal ai_Id As Integer)
        Dim cmdToCNN As New OleDb.OleDbCommand
        Dim rdr As OleDb.OleDbDataReader

        cmdToCNN.Connection = AppContext.gDatabase.Connection
        cmdToCNN.CommandText = "SELECT * FROM aEmDD WHERE Id = " & ai_Id
        rdr = cmdToCNN.ExecuteReader
        Try
            rdr.Read()
            mnId = ai_Id
            mnIdEm = CType(rdr("IdEm"), System.Int32)
            msStatus = CType(rdr("Status"), Status)
            mnListPosition = CType(rdr("ListPosition"), System.Int32)
            msBankACH = CType(rdr("BankACH"), System.String)
            msAccount = CType(rdr("Account"), System.String)
            msCalculation = CType(rdr("Calculation"), DDCalculation)
            mdeRate = CType(rdr("Rate"), System.Decimal)
            mbIsActive = CType(rdr("IsActive"), System.Boolean)
            msTransactionCode = CType(rdr("TransactionCode"), DDTransactionCode)
        Finally
            rdr.Close()
        End Try
    End Sub
    Public Sub Save()
        Dim cmd As OleDb.OleDbCommand
        Dim cmdBuilder As OleDb.OleDbCommandBuilder
        Dim dataAdapter As OleDb.OleDbDataAdapter
        Dim dTable As DataTable
        Dim dRow As DataRow

        If msStatus = Status.Active Then
            cmd = New OleDb.OleDbCommand
            cmd.Connection = AppContext.gDatabase.Connection
            cmd.CommandText = "SELECT TOP 1 * FROM aEmDD WHERE Id =" & mnId
            dataAdapter = New OleDb.OleDbDataAdapter
            dataAdapter.SelectCommand = cmd
            cmdBuilder = New OleDb.OleDbCommandBuilder(dataAdapter)
            dTable = New DataTable
            ' With Id 0, the filled table is expected to be empty and supplies the schema for
            ' NewRow and the command builder's INSERT. A nonzero Id whose row is gone makes
            ' Rows(0) throw.
            dataAdapter.Fill(dTable)
            If mnId = 0 Then
                dRow = dTable.NewRow
            Else
                dRow = dTable.Rows(0)
            End If
            dRow("IdEm") = mnIdEm
            ' Only the Active branch reaches this line, so the stored Status is Active after every
            ' insert or update.
            dRow("Status") = msStatus
            dRow("ListPosition") = mnListPosition
            dRow("BankACH") = msBankACH
            dRow("Account") = msAccount
            dRow("Calculation") = msCalculation
            dRow("Rate") = mdeRate
            dRow("IsActive") = mbIsActive
            dRow("TransactionCode") = msTransactionCode
            If mnId = 0 Then
                dTable.Rows.Add(dRow)
            End If
            dataAdapter.Update(dTable)
            If mnId = 0 Then
                ' Takes the identity produced by the insert so the next Save updates this row
                ' instead of adding another.
                cmd.CommandText = "SELECT @@IDENTITY AS IdNew FROM aEmDD"
                mnId = cmd.ExecuteScalar
            End If
        ElseIf msStatus = Status.Deleted Then
            ' A record deleted before its first save has no row to remove.
            If mnId > 0 Then
                cmd = New OleDb.OleDbCommand
                cmd.Connection = AppContext.gDatabase.Connection
                cmd.CommandText = "DELETE FROM aEmDD WHERE Id =" & mnId
                cmd.ExecuteNonQuery()
            End If
        End If
    End Sub

    Public Property Id() As Integer
        Get
            Return mnId
        End Get
        Set(ByVal Value As Integer)
            mnId = Value
        End Set
    End Property
    Public Property IdEm() As Integer
        Get
            Return mnIdEm
        End Get
        Set(ByVal Value As Integer)
            mnIdEm = Value
        End Set
    End Property
    Public Property Status() As Status
        Get
            Return msStatus
        End Get
        Set(ByVal Value As Status)
            msStatus = Value
        End Set
    End Property
    Public Property ListPosition() As Integer
        Get
            Return mnListPosition
        End Get
        Set(ByVal Value As Integer)
            mnListPosition = Value
        End Set
    End Property
    Public Property BankACH() As String
        Get
            Return msBankACH
        End Get
        Set(ByVal Value As String)
            msBankACH = Value
        End Set
    End Property
    Public Property Account() As String
        Get
            Return msAccount
        End Get
        Set(ByVal Value As String)
            msAccount = Value
        End Set
    End Property
    Public Property Calculation() As DDCalculation
        Get
            Return msCalculation
        End Get
        Set(ByVal Value As DDCalculation)
            msCalculation = Value
        End Set
    End Property
    Public Property Rate() As Decimal
        Get
            Return mdeRate
        End Get
        Set(ByVal Value As Decimal)
            mdeRate = Value
        End Set
    End Property
    Public Property IsActive() As Boolean
        Get
            Return mbIsActive
        End Get
        Set(ByVal Value As Boolean)
            mbIsActive = Value
        End Set
    End Property
    Public Property TransactionCode() As DDTransactionCode
        Get
            Return msTransactionCode
        End Get
        Set(ByVal Value As DDTransactionCode)
            msTransactionCode = Value
        End Set
    End Property

    ''' <summary>
    ''' Index is neither loaded nor saved. It starts at 0 and holds whatever the caller assigns.
    ''' </summary>
    Private mnIndex As Integer
    Public Property Index() As Integer
        Get
            Return mnIndex
        End Get
        Set(ByVal Value As Integer)
            mnIndex = Value
        End Set
    End Property
End Class

End Namespace
