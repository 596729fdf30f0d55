Namespace Reports
''' <summary>
''' One direct-deposit entry. Built from an aEmDD template or an existing aPyDD row, and always
''' saved to aPyDD.
''' </summary>
Friend Class DirectDeposit2

  '  Class module: clsEmDD
  '
  '  Description:  Handles employee direct deposit data.

  Public Sub New(ByVal ai_IdEmDD As Integer,
                 ByVal ai_Dummy As Integer)

    '          Instantiate from aEmDD table
    '

    Dim x_Cmd As New System.Data.OleDb.OleDbCommand
    x_Cmd.Connection = AppState.Company.Connection
    x_Cmd.CommandText = "SELECT * FROM aEmDD WHERE Id = " & ai_IdEmDD

    Dim aio_DataReader As System.Data.OleDb.OleDbDataReader = x_Cmd.ExecuteReader()
    Try
      ' If no row matches, every field keeps its default and Account stays Nothing.
      While aio_DataReader.Read
        ' Id and IdPy stay 0, so Save inserts a new aPyDD row; IdPy must be set before saving.
        ' Amount, Cleared and IsProcessed start empty because only the template columns are read
        ' from aEmDD.
        mo_Id = 0
        mo_IdPy = 0
        mo_ListPosition = aio_DataReader.Item("ListPosition")
        mo_BankACH = aio_DataReader.Item("BankACH")
        mo_Account = aio_DataReader.Item("Account")
        mo_Calculation = aio_DataReader.Item("Calculation")
        mo_Rate = aio_DataReader.Item("Rate")
        mo_Amount = 0
        mo_TransactionCode = aio_DataReader.Item("TransactionCode")
        mo_Cleared = False
        mo_IsProcessed = False
      End While
    Finally
      ' The reader must be closed before this connection can run another command.
      aio_DataReader.Close()
    End Try
  End Sub

  Public Sub New(ByVal ai_Id As Integer)


    '          Instantiate from aPyDD table entry
    '

    Dim x_Cmd As New System.Data.OleDb.OleDbCommand
    x_Cmd.Connection = AppState.Company.Connection
    x_Cmd.CommandText = "SELECT * FROM aPyDD WHERE Id = " & ai_Id

    Dim aio_DataReader As System.Data.OleDb.OleDbDataReader = x_Cmd.ExecuteReader()
    Try
      While aio_DataReader.Read
        mo_Id = aio_DataReader.Item("Id")
        mo_IdPy = aio_DataReader.Item("IdPy")
        mo_ListPosition = aio_DataReader.Item("ListPosition")
        mo_BankACH = aio_DataReader.Item("BankACH")
        mo_Account = aio_DataReader.Item("Account")
        mo_Calculation = aio_DataReader.Item("Calculation")
        mo_Rate = aio_DataReader.Item("Rate")
        mo_Amount = aio_DataReader.Item("Amount")
        mo_TransactionCode = aio_DataReader.Item("TransactionCode")
        mo_Cleared = aio_DataReader.Item("Cleared")
        mo_IsProcessed = aio_DataReader.Item("IsProcessed")
      End While
    Finally
      aio_DataReader.Close()
    End Try
  End Sub

  Public Sub Save()


    '          Update table fields.
    '

    '          Quick access to table.
    Dim x_Cmd As New System.Data.OleDb.OleDbCommand
    x_Cmd.Connection = AppState.Company.Connection
    ' The select also gives the command builder the table's columns and key, which it needs to
    ' generate the INSERT or UPDATE run by Update below.
    x_Cmd.CommandText = "SELECT TOP 1 * FROM aPyDD WHERE Id = " & mo_Id

    '          Adapter for update.
    Dim x_Adp As New System.Data.OleDb.OleDbDataAdapter
    x_Adp.SelectCommand = x_Cmd

    '          Builder for update.
    Dim x_Bld As New System.Data.OleDb.OleDbCommandBuilder(x_Adp)

    '          Data table.
    Dim x_Table As New System.Data.DataTable

    '          Fill from adapter.
    '          Note: OleDbCommandBuilder must be defined.
    x_Adp.Fill(x_Table)

    '          Data row for update.
    Dim x_Row As System.Data.DataRow

    '          Work with single record.
    '          If new...
    If mo_Id = 0 Then x_Row = x_Table.NewRow() Else x_Row = x_Table.Rows(0)
    x_Row("IdPy") = mo_IdPy
    x_Row("ListPosition") = mo_ListPosition
    x_Row("BankACH") = mo_BankACH
    x_Row("Account") = mo_Account
    x_Row("Calculation") = mo_Calculation
    x_Row("Rate") = mo_Rate
    x_Row("Amount") = mo_Amount
    x_Row("TransactionCode") = mo_TransactionCode
    x_Row("Cleared") = mo_Cleared
    x_Row("IsProcessed") = mo_IsProcessed
    ' Only a new row is added. An existing row is changed in place, so Update issues an UPDATE for
    ' it.
    If mo_Id = 0 Then x_Table.Rows.Add(x_Row)

    '          Update from data table.
    x_Adp.Update(x_Table)

    '          Get new Id from db.
    '          If new...
    If mo_Id = 0 Then
      ' This must run on the same connection right after the insert. ExecuteScalar takes the first
      ' row, and the FROM clause just needs the table to hold a row, which the insert guarantees.
      x_Cmd.CommandText = "SELECT @@IDENTITY AS IdNew FROM aPyDD"
      ' Storing the new id makes a second Save update this row instead of inserting another.
      mo_Id = x_Cmd.ExecuteScalar()
    End If
  End Sub

  Public Property Id() As Integer
    Get
      '          Enter code to return the value of the Id property.
      Id = mo_Id
    End Get
    Set(ByVal Value As Integer)
      '          Enter code to assign Value to the Id property.
      mo_Id = Value
    End Set
  End Property

  Public Property IdPy() As Integer
    Get
      '          Enter code to return the value of the IdPy property.
      IdPy = mo_IdPy
    End Get
    Set(ByVal Value As Integer)
      '          Enter code to assign Value to the IdPy property.
      mo_IdPy = Value
    End Set
  End Property

  Public Property ListPosition() As Integer
    Get
      '          Enter code to return the value of the ListPosition property.
      ListPosition = mo_ListPosition
    End Get
    Set(ByVal Value As Integer)
      '          Enter code to assign Value to the ListPosition property.
      mo_ListPosition = Value
    End Set
  End Property

  Public Property BankACH() As String
    Get
      '          Enter code to return the value of the BankACH property.
      BankACH = mo_BankACH
    End Get
    Set(ByVal Value As String)
      '          Enter code to assign Value to the BankACH property.
      mo_BankACH = Value
    End Set
  End Property

  Public Property Account() As String
    Get
      '          Enter code to return the value of the Account property.
      Account = mo_Account
    End Get
    Set(ByVal Value As String)
      '          Enter code to assign Value to the Account property.
      mo_Account = Value
    End Set
  End Property

  Public ReadOnly Property Account_LastFour() As String
    Get
      '          Return only last four digits of account number.
      '
      Dim xAccount As String = ""

      ' Every character except the last four becomes "x", keeping the length: "123456789" gives
      ' "xxxxx6789". Four or fewer characters are returned unchanged.
      For i As Integer = 0 To mo_Account.Length - 1
        If i < (mo_Account.Length - 4) Then
          xAccount &= "x"
        Else
          xAccount &= mo_Account.Substring(i, 1)
        End If
      Next
      Account_LastFour = xAccount
    End Get
  End Property

  Public Property Calculation() As RenbeTix.Support.cEnum.DDCalculation
    Get
      '          Enter code to return the value of the Calculation property.
      Calculation = mo_Calculation
    End Get
    Set(ByVal Value As RenbeTix.Support.cEnum.DDCalculation)
      '          Enter code to assign Value to the Calculation property.
      mo_Calculation = Value
    End Set
  End Property

  Public Property Rate() As Decimal
    Get
      '          Enter code to return the value of the Rate property.
      Rate = mo_Rate
    End Get
    Set(ByVal Value As Decimal)
      '          Enter code to assign Value to the Rate property.
      mo_Rate = Value
    End Set
  End Property

  Public Property Amount() As Decimal
    Get
      '          Enter code to return the value of the Amount property.
      Amount = mo_Amount
    End Get
    Set(ByVal Value As Decimal)
      '          Enter code to assign Value to the Amount property.
      mo_Amount = Value
    End Set
  End Property

  Public Property TransactionCode() As RenbeTix.Support.cEnum.DDTransactionCode
    Get
      '          Enter code to return the value of the TransactionCode property.
      TransactionCode = mo_TransactionCode
    End Get
    Set(ByVal Value As RenbeTix.Support.cEnum.DDTransactionCode)
      '          Enter code to assign Value to the TransactionCode property.
      mo_TransactionCode = Value
    End Set
  End Property

  Public Property Cleared() As Boolean
    Get
      '          Enter code to return the value of the Cleared property.
      Cleared = mo_Cleared
    End Get
    Set(ByVal Value As Boolean)
      '          Enter code to assign Value to the Cleared property.
      mo_Cleared = Value
    End Set
  End Property

  Public Property IsProcessed() As Boolean
    Get
      '          Enter code to return the value of the IsProcessed property.
      IsProcessed = mo_IsProcessed
    End Get
    Set(ByVal Value As Boolean)
      '          Enter code to assign Value to the IsProcessed property.
      mo_IsProcessed = Value
    End Set
  End Property

#Region " NON TABLE ITEMS "

  ''' <summary>
  ''' Index is never written by Save; it exists only in memory.
  ''' </summary>
  Public Property Index() As Integer
    Get
      '          Enter code to return the value of the Index property.
      Index = mo_ArrayIndex
    End Get
    Set(ByVal Value As Integer)
      '          Enter code to assign Value to the Index property.
      mo_ArrayIndex = Value
    End Set
  End Property

#End Region

#Region " VARIABLE DECALARATIONS "

  Dim mo_Id As Integer
  Dim mo_IdPy As Integer
  Dim mo_ListPosition As Integer
  Dim mo_BankACH As String
  Dim mo_Account As String
  Dim mo_Calculation As RenbeTix.Support.cEnum.DDCalculation
  Dim mo_Rate As Decimal
  Dim mo_Amount As Decimal
  Dim mo_TransactionCode As RenbeTix.Support.cEnum.DDTransactionCode
  Dim mo_Cleared As Boolean
  Dim mo_IsProcessed As Boolean

  Dim mo_ArrayIndex As Integer

#End Region

End Class
End Namespace
