' clsRcDD: the same class as 015's Payroll.DirectDepositEntry, under the name PrivaDex's files use, on
' PrivaDex's own company connection (go_Company) and its own cEnum.
Imports System.Data.OleDb
Imports PrivaDex.RenbeTix

    ''' <summary>
    ''' One direct deposit entry of an employee record, stored in aRcDD. Unlike the other entries,
    ''' its Status is also a column of the row.
    ''' </summary>
    Friend Class clsRcDD

        ' Private variables holding property values
        Private mi_Id As Integer
        Private mi_IdRc As Integer
        Private mi_Status As RenbeTix.Support.cEnum.Status
        Private mi_ListPosition As Integer
        Private ms_BankACH As String
        Private ms_Account As String
        Private mi_Calculation As RenbeTix.Support.cEnum.DDCalculation
        Private mc_Rate As Decimal
        Private mb_IsActive As Boolean
        Private mi_TransactionCode As RenbeTix.Support.cEnum.DDTransactionCode

        Private mi_Index As Integer

        ''' <summary>
        ''' All fields keep their type defaults: Id 0 and strings Nothing.
        ''' </summary>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' Defaults for a new entry: Id 0 and Status Active so Save inserts, empty bank and account,
        ''' amount calculation, active, checking deposit.
        ''' </summary>
        Public Sub New(ByVal ai_IdRc As Integer)

            mi_Id = 0
            mi_IdRc = ai_IdRc
            mi_Status = Support.cEnum.Status.Active
            mi_ListPosition = 0
            ms_BankACH = ""
            ms_Account = ""
            mi_Calculation = Support.cEnum.DDCalculation.Amount
            ' Starts at -1, not 0.
            mc_Rate = -1
            mb_IsActive = True
            mi_TransactionCode = Support.cEnum.DDTransactionCode.CheckingDeposit
        End Sub

        ''' <summary>
        ''' Loads an existing aRcDD row through the company connection. Status comes from the stored
        ''' row, not from Active.
        ''' </summary>
        Public Sub New(ByRef ao_CNN As OleDb.OleDbConnection, ByVal ai_Id As Integer)

            Dim SqlCmd As New OleDbCommand
            Dim SqlRead As OleDbDataReader

            SqlCmd.Connection = go_Company.Connection
            SqlCmd.CommandText = "SELECT * FROM aRcDD WHERE Id = " & ai_Id

            SqlRead = SqlCmd.ExecuteReader
            Try
                SqlRead.Read()

                mi_Id = ai_Id
                mi_IdRc = SqlRead("IdRc")
                ' Save acts only on Active or Deleted, so a row loaded with any other stored status is not
                ' written back.
                mi_Status = SqlRead("Status")
                mi_ListPosition = SqlRead("ListPosition")
                ms_BankACH = SqlRead("BankACH")
                ms_Account = SqlRead("Account")
                mi_Calculation = SqlRead("Calculation")
                mc_Rate = SqlRead("Rate")
                mb_IsActive = SqlRead("IsActive")
                mi_TransactionCode = SqlRead("TransactionCode")

            Finally
                SqlRead.Close()
            End Try

        End Sub

        ''' <summary>
        ''' Active inserts when Id is 0 and otherwise updates the row. Deleted deletes only a stored row.
        ''' </summary>
        Public Sub Save()

            Dim SqlCmd As New OleDbCommand
            Dim SqlAdp As OleDbDataAdapter
            Dim SqlCmb As OleDbCommandBuilder
            Dim DtCmp As DataTable
            Dim DrCmp As DataRow

            SqlCmd.Connection = go_Company.Connection

            If mi_Status = Support.cEnum.Status.Active Then
                ' Id 0 matches no row but supplies the columns for NewRow and the SELECT the
                ' command builder needs.
                SqlCmd.CommandText = "SELECT TOP 1 * FROM aRcDD " & _
                    "WHERE Id =" & mi_Id
                SqlAdp = New OleDbDataAdapter
                SqlAdp.SelectCommand = SqlCmd
                SqlCmb = New OleDbCommandBuilder(SqlAdp)

                DtCmp = New DataTable
                SqlAdp.Fill(DtCmp)
                If mi_Id = 0 Then
                    DrCmp = DtCmp.NewRow
                Else
                    ' A nonzero Id must match an existing row, or Rows(0) throws.
                    DrCmp = DtCmp.Rows(0)
                End If
                DrCmp("IdRc") = mi_IdRc
                ' Written only in the Active branch, so a row saved here always stores Active.
                DrCmp("Status") = mi_Status
                DrCmp("ListPosition") = mi_ListPosition
                DrCmp("BankACH") = ms_BankACH
                DrCmp("Account") = ms_Account
                DrCmp("Calculation") = mi_Calculation
                DrCmp("Rate") = mc_Rate
                DrCmp("IsActive") = mb_IsActive
                DrCmp("TransactionCode") = mi_TransactionCode

                'Add row, only if new.
                If mi_Id = 0 Then DtCmp.Rows.Add(DrCmp)
                SqlAdp.Update(DtCmp)
                If mi_Id = 0 Then
                    ' Must follow Update on the same connection. @@IDENTITY returns the last
                    ' identity made there.
                    SqlCmd.CommandText = "SELECT @@IDENTITY AS IdNew FROM aRcDD"
                    mi_Id = SqlCmd.ExecuteScalar
                End If

            ElseIf mi_Status = Support.cEnum.Status.Deleted Then
                If mi_Id > 0 Then

                    SqlCmd.CommandText = "DELETE FROM aRcDD " & _
                        "WHERE Id =" & mi_Id
                    SqlCmd.ExecuteNonQuery()
                End If
            End If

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

        Friend Property Status() As RenbeTix.Support.cEnum.Status
            Get
                Return mi_Status
            End Get
            Set(ByVal Value As RenbeTix.Support.cEnum.Status)
                mi_Status = Value
            End Set
        End Property

        Public Property ListPosition() As Integer
            Get
                Return mi_ListPosition
            End Get
            Set(ByVal Value As Integer)
                mi_ListPosition = Value
            End Set
        End Property

        Public Property BankACH() As String
            Get
                Return ms_BankACH
            End Get
            Set(ByVal Value As String)
                ms_BankACH = Value
            End Set
        End Property

        Public Property Account() As String
            Get
                Return ms_Account
            End Get
            Set(ByVal Value As String)
                ms_Account = Value
            End Set
        End Property

        Friend Property Calculation() As RenbeTix.Support.cEnum.DDCalculation
            Get
                Return mi_Calculation
            End Get
            Set(ByVal Value As RenbeTix.Support.cEnum.DDCalculation)
                mi_Calculation = Value
            End Set
        End Property

        Public Property Rate() As Decimal
            Get
                Return mc_Rate
            End Get
            Set(ByVal Value As Decimal)
                mc_Rate = Value
            End Set
        End Property

        Public Property IsActive() As Boolean
            Get
                Return mb_IsActive
            End Get
            Set(ByVal Value As Boolean)
                mb_IsActive = Value
            End Set
        End Property

        Friend Property TransactionCode() As RenbeTix.Support.cEnum.DDTransactionCode
            Get
                Return mi_TransactionCode
            End Get
            Set(ByVal Value As RenbeTix.Support.cEnum.DDTransactionCode)
                mi_TransactionCode = Value
            End Set
        End Property

        ''' <summary>
        ''' Held only in memory. It is neither loaded nor saved.
        ''' </summary>
        Public Property Index() As Integer
            Get
                Return mi_Index
            End Get
            Set(ByVal Value As Integer)
                mi_Index = Value
            End Set
        End Property

    End Class
