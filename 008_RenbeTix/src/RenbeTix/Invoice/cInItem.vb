' Holds one invoice line item row from table aInItem: its own Id, the IdIn and IdMaster keys, list
' order, calculation kind, quantity, rate, amount and display flags. The Integer constructor loads
' a row, and Save writes the object back. Save inserts when Id is 0, updates otherwise, and
' deletes the row instead when Status is Deleted. Both the constructor and Save go through the
' shared command fu_Core.Co.Cmd, so each call overwrites its CommandText.
Imports InvoiceCommon

Namespace RenbeTix.Invoice

Public Class cInItem
  Private mi_Id As Integer = 0
  Private mi_IdIn As Integer = 0
  Private mi_IdMaster As Integer = 0
  Private ms_Description As String = ""
  Private mi_ListPosition As Integer = 0
  ''' <summary>
  ''' Saved to the Calculation column as the enum's underlying number and read back by implicit
  ''' conversion.
  ''' </summary>
  Private me_Calculation As Support.cEnum.InCalculation = Support.cEnum.InCalculation.None
  Private md_Quantity As Decimal = 0
  Private md_Rate As Decimal = 0
  Private md_Amount As Decimal = 0
  Private mb_IncludeIfZero As Boolean = False
  Private mb_IncludeQuantity As Boolean = False
  Private mb_IncludeRate As Boolean = False
  Private mb_ApplyAsCredit As Boolean = False
  Private mb_CanEditDescription As Boolean = False
  Private mb_ApplyToTotal As Boolean = True

  ''' <summary>
  ''' Neither the constructor nor Save reads or writes Index or Status. They live only on the
  ''' object, although Status steers what Save does.
  ''' </summary>
  Private mi_Index As Integer
  Private me_Status As Support.cEnum.Status

  ''' <summary>
  ''' Parameterless constructor
  ''' </summary>
  Public Sub New()
  End Sub

  ''' <summary>
  ''' Constructs an item already existing in the local database
  ''' </summary>
  ''' <param name="ai_Id">Id of item</param>
  Public Sub New(ByVal ai_Id As Integer)
    Try
      ' The shared command's connection must already be open here, because ExecuteReader does not
      ' open it.
      fu_Core.Co.Cmd.CommandText = "SELECT * FROM aInItem WHERE Id =" & ai_Id
      Using lrdr_Temp As System.Data.OleDb.OleDbDataReader = fu_Core.Co.Cmd.ExecuteReader
      ' If no row has this Id, Read returns False and the first field access throws. That error,
      ' like any other here, is passed on to the caller, as cInDefaultItem's is.
      lrdr_Temp.Read()
      mi_Id = lrdr_Temp("Id")
      mi_IdIn = lrdr_Temp("IdIn")
      mi_IdMaster = lrdr_Temp("IdMaster")
      mi_ListPosition = lrdr_Temp("ListPosition")
      ms_Description = lrdr_Temp("Description")
      ' These assignments rely on implicit conversion from the reader's Object values. A NULL in
      ' any of these columns throws a cast error, which is rethrown to the caller.
      me_Calculation = lrdr_Temp("Calculation")
      md_Quantity = lrdr_Temp("Quantity")
      md_Rate = lrdr_Temp("Rate")
      md_Amount = lrdr_Temp("Amount")

      mb_IncludeIfZero = lrdr_Temp("IncludeIfZero")
      mb_IncludeQuantity = lrdr_Temp("IncludeQuantity")
      mb_IncludeRate = lrdr_Temp("IncludeRate")
      mb_ApplyAsCredit = lrdr_Temp("ApplyAsCredit")
      mb_CanEditDescription = lrdr_Temp("CanEditDescription")
      mb_ApplyToTotal = lrdr_Temp("ApplyToTotal")

      lrdr_Temp.Close()
      End Using
    Catch ex As Exception
      Throw
    End Try
  End Sub

  ''' <summary>
  ''' Saves this item to the database
  ''' </summary>
  Public Sub Save()
    Dim lstr_Error As String = ""
    Try
      ' Status decides the action: Deleted removes the row by Id, and any other value inserts or
      ' updates. The same object can therefore be saved again after further edits.
      If me_Status <> Support.cEnum.Status.Deleted Then
        'Set the select command for the data adapter so that you can create the insert/delete.update command for interacting with the database
        fu_Core.Co.Cmd.CommandText = "SELECT TOP 1 * FROM aInItem WHERE Id = " & mi_Id

        'Create the data adapter from the command object
        Dim loda_Temp As New System.Data.OleDb.OleDbDataAdapter()
        ' The adapter borrows the shared command as its SelectCommand, and the command builder
        ' derives the INSERT and UPDATE statements from it. For Id 0 the query returns no rows but
        ' still gives Fill the table's columns, so NewRow has every field.
        loda_Temp.SelectCommand = fu_Core.Co.Cmd

        'Create the upadate, update and delete commands
        Dim locb_Temp As New System.Data.OleDb.OleDbCommandBuilder(loda_Temp)

        'Create the data table to hold the information
        Dim ldt_Temp As New DataTable

        'Place the information from the database into the datatable
        loda_Temp.Fill(ldt_Temp)

        'Update the data
        Dim ldr_Temp As DataRow
        If mi_Id = 0 Then
          ldr_Temp = ldt_Temp.NewRow
        Else
          ' If Id is nonzero but no row matches, Rows(0) throws. The error reaches the message box
          ' below and nothing is saved.
          ldr_Temp = ldt_Temp.Rows(0)
        End If

        ldr_Temp("IdIn") = mi_IdIn
        ldr_Temp("IdMaster") = mi_IdMaster
        ldr_Temp("ListPosition") = mi_ListPosition
        ldr_Temp("Description") = ms_Description
        ldr_Temp("Calculation") = me_Calculation
        ldr_Temp("Quantity") = md_Quantity
        ldr_Temp("Rate") = md_Rate
        ldr_Temp("Amount") = md_Amount

        ldr_Temp("IncludeIfZero") = mb_IncludeIfZero
        ldr_Temp("IncludeQuantity") = mb_IncludeQuantity
        ldr_Temp("IncludeRate") = mb_IncludeRate
        ldr_Temp("ApplyAsCredit") = mb_ApplyAsCredit
        ldr_Temp("CanEditDescription") = mb_CanEditDescription
        ldr_Temp("ApplyToTotal") = mb_ApplyToTotal

        ' Only a new row is added. An existing row is already in the table, and changing its
        ' fields marks it modified, so Update issues an UPDATE for it.
        If mi_Id = 0 Then ldt_Temp.Rows.Add(ldr_Temp)

        'Update the database
        loda_Temp.Update(ldt_Temp)

        'Handle the identity value
        If mi_Id = 0 Then
          ' Runs on the same command, and so the same connection, right after Update. @@IDENTITY
          ' gives the last identity value generated on that connection, which is the Id of the row
          ' just inserted, so this must stay directly after the insert.
          fu_Core.Co.Cmd.CommandText = "SELECT @@IDENTITY AS IdNew FROM aInItem"
          mi_Id = fu_Core.Co.Cmd.ExecuteScalar
        End If
      Else
        ' An item with Id 0 was never saved, so for it this deletes nothing unless some row has Id
        ' 0.
        fu_Core.Co.Cmd.CommandText = "DELETE FROM aInItem WHERE Id=" & mi_Id
        fu_Core.Co.Cmd.ExecuteNonQuery()
      End If
    Catch ex As Exception
      ' Errors are shown, not rethrown, so the caller cannot tell that a save failed. A failed
      ' insert does leave Id at 0, because Id is assigned last.
      MessageBox.Show(ex.ToString)
    End Try
  End Sub

  Public Property Id() As Integer
    Get
      Id = mi_Id
    End Get
    Set(ByVal value As Integer)
      mi_Id = value
    End Set
  End Property
  Public Property IdIn() As Integer
    Get
      IdIn = mi_IdIn
    End Get
    Set(ByVal value As Integer)
      mi_IdIn = value
    End Set
  End Property
  Public Property IdMaster() As Integer
    Get
      IdMaster = mi_IdMaster
    End Get
    Set(ByVal value As Integer)
      mi_IdMaster = value
    End Set
  End Property
  Public Property Description() As String
    Get
      Description = ms_Description
    End Get
    Set(ByVal value As String)
      ms_Description = value
    End Set
  End Property
  Public Property ListPosition() As Integer
    Get
      ListPosition = mi_ListPosition
    End Get
    Set(ByVal value As Integer)
      mi_ListPosition = value
    End Set
  End Property
  Public Property Calculation() As Support.cEnum.InCalculation
    Get
      Calculation = me_Calculation
    End Get
    Set(ByVal value As Support.cEnum.InCalculation)
      me_Calculation = value
    End Set
  End Property
  Public Property Quantity() As Decimal
    Get
      Quantity = md_Quantity
    End Get
    Set(ByVal value As Decimal)
      md_Quantity = value
    End Set
  End Property
  Public Property Rate() As Decimal
    Get
      Rate = md_Rate
    End Get
    Set(ByVal value As Decimal)
      md_Rate = value
    End Set
  End Property
  Public Property Amount() As Decimal
    Get
      Amount = md_Amount
    End Get
    Set(ByVal value As Decimal)
      md_Amount = value
    End Set
  End Property
  Public Property IncludeIfZero() As Boolean
    Get
      IncludeIfZero = mb_IncludeIfZero
    End Get
    Set(ByVal value As Boolean)
      mb_IncludeIfZero = value
    End Set
  End Property
  Public Property IncludeQuantity() As Boolean
    Get
      IncludeQuantity = mb_IncludeQuantity
    End Get
    Set(ByVal value As Boolean)
      mb_IncludeQuantity = value
    End Set
  End Property
  Public Property IncludeRate() As Boolean
    Get
      IncludeRate = mb_IncludeRate
    End Get
    Set(ByVal value As Boolean)
      mb_IncludeRate = value
    End Set
  End Property
  Public Property ApplyAsCredit() As Boolean
    Get
      ApplyAsCredit = mb_ApplyAsCredit
    End Get
    Set(ByVal value As Boolean)
      mb_ApplyAsCredit = value
    End Set
  End Property
  Public Property CanEditDescription() As Boolean
    Get
      CanEditDescription = mb_CanEditDescription
    End Get
    Set(ByVal value As Boolean)
      mb_CanEditDescription = value
    End Set
  End Property
  Public Property ApplyToTotal() As Boolean
    Get
      ApplyToTotal = mb_ApplyToTotal
    End Get
    Set(ByVal value As Boolean)
      mb_ApplyToTotal = value
    End Set
  End Property

  Public Property Index() As Integer
    Get
      Index = mi_Index
    End Get
    Set(ByVal value As Integer)
      mi_Index = value
    End Set
  End Property
  ''' <summary>
  ''' Setting Deleted makes the next Save delete the row instead of writing it.
  ''' </summary>
  Public Property Status() As Support.cEnum.Status
    Get
      Status = me_Status
    End Get
    Set(ByVal value As Support.cEnum.Status)
      me_Status = value
    End Set
  End Property
End Class
End Namespace
