' Loads, saves and deletes one master item row in table aInMasterItem, and looks up any master
' item's description by Id. Each database method takes an OleDbConnection, opens it itself and
' closes it in Finally, so callers pass a closed connection and get it back closed. The fields
' match cInItem's calculation and display fields, with UId and a stored Status in place of IdIn
' and IdMaster. Failures never reach the caller: the constructor falls back to placeholder values,
' Save and Delete show a message box, and GetDescription returns a marker string.
Namespace RenbeTix.Invoice

Public Class cInMasterItem
  Private mi_Id As Integer = 0
  Private mi_UId As Integer = 0
  Private ms_Description As String = ""
  ''' <summary>
  ''' The default 99999 sorts a new item after any item with a smaller position in the ListPosition
  ''' order that frmInItemAdd uses.
  ''' </summary>
  Private mi_ListPosition As Integer = 99999
  ''' <summary>
  ''' The default Current puts a new item in frmInItemAdd's list, which shows only Current items.
  ''' </summary>
  Private me_Status As Support.cEnum.Status = Support.cEnum.Status.Current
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


  Public Sub New()

  End Sub

  ''' <summary>
  ''' Constructs a master item that already exists in the local database
  ''' </summary>
  ''' <param name="con">Connection to use</param>
  ''' <param name="ai_Id">Id of item</param>
  Public Sub New(ByVal con As System.Data.OleDb.OleDbConnection, ByVal ai_Id As Integer)
    Try
      Dim lcmd_Master As New System.Data.OleDb.OleDbCommand
      lcmd_Master.Connection = con
      ' Opening a connection that is already open throws. That lands in the Catch below, and the
      ' Finally then closes the caller's connection.
      lcmd_Master.Connection.Open()
      lcmd_Master.CommandText = "SELECT * FROM aInMasterItem WHERE Id =" & ai_Id
      Dim lrdr_Temp As System.Data.OleDb.OleDbDataReader = lcmd_Master.ExecuteReader
      ' If no row matches, Read returns False and the next line throws, so a missing Id takes the
      ' Catch path.
      lrdr_Temp.Read()
      mi_Id = lrdr_Temp("Id")
      mi_UId = lrdr_Temp("UId")
      ms_Description = lrdr_Temp("Description")
      mi_ListPosition = lrdr_Temp("ListPosition")
      ' Unlike in cInItem, Status is read from and written to the database.
      me_Status = lrdr_Temp("Status")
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
    Catch ex As Exception
      ' This is the fallback for any failure. Fields not reset here keep their defaults or
      ' whatever was read before the error. For example, a missing row leaves ListPosition at
      ' 99999 and Status at Current, with Description "[Unknown]" and Id 0.
      mi_Id = 0
      mi_UId = 0
      ms_Description = "[Unknown]"
      md_Quantity = 0
      md_Rate = 0
      md_Amount = 0
    Finally
      ' Runs on success and on failure, so the connection is closed on return either way.
      If con.State = ConnectionState.Open Then con.Close()
    End Try
  End Sub

  ''' <summary>
  ''' Saves this item to the database
  ''' </summary>
  Public Sub Save(ByVal con As System.Data.OleDb.OleDbConnection)
    Dim lstr_Error As String = ""
    Try
      'Set the select command for the data adapter so that you can create the insert/delete.update command for interacting with the database
      Dim lcmd_Master As New System.Data.OleDb.OleDbCommand
      lcmd_Master.Connection = con
      lcmd_Master.Connection.Open()
      lcmd_Master.CommandText = "SELECT TOP 1 * FROM aInMasterItem WHERE Id = " & mi_Id

      'Create the data adapter from the command object
      Dim loda_Temp As New System.Data.OleDb.OleDbDataAdapter()
      ' Uses the same insert-or-update scheme as cInItem.Save. For Id 0 the query returns no row
      ' but gives Fill the columns, and the command builder derives the INSERT or UPDATE.
      loda_Temp.SelectCommand = lcmd_Master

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
        ldr_Temp = ldt_Temp.Rows(0)
      End If

      ldr_Temp("UId") = mi_UId
      ldr_Temp("Description") = ms_Description
      ldr_Temp("ListPosition") = mi_ListPosition
      ' Written as the enum's number, which is the value frmInItemAdd compares against when
      ' listing.
      ldr_Temp("Status") = me_Status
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

      If mi_Id = 0 Then ldt_Temp.Rows.Add(ldr_Temp)

      'Update the database
      loda_Temp.Update(ldt_Temp)

      'Handle the identity value
      If mi_Id = 0 Then
        ' Must follow Update on the still-open connection, because @@IDENTITY returns the last
        ' identity created on it: the new row's Id.
        lcmd_Master.CommandText = "SELECT @@IDENTITY AS IdNew FROM aInMasterItem"
        mi_Id = lcmd_Master.ExecuteScalar
      End If
    Catch ex As Exception
      ' Shown, not rethrown. A failed insert leaves Id at 0.
      MessageBox.Show(ex.ToString)
    Finally
      If con.State = ConnectionState.Open Then con.Close()
    End Try
  End Sub

  ''' <summary>
  ''' Removes the row whatever its Status. The object keeps all its field values afterwards, Id
  ''' included.
  ''' </summary>
  Public Sub Delete(ByVal con As System.Data.OleDb.OleDbConnection)
    Try
      Dim lcmd_Master As New System.Data.OleDb.OleDbCommand
      lcmd_Master.Connection = con
      lcmd_Master.Connection.Open()
      lcmd_Master.CommandText = "DELETE FROM aInMasterItem WHERE Id=" & mi_Id
      lcmd_Master.ExecuteNonQuery()
    Catch ex As Exception
      MessageBox.Show(ex.ToString)
    Finally
      If con.State = ConnectionState.Open Then con.Close()
    End Try
  End Sub

  ''' <summary>
  ''' Gets the description of the given master item
  ''' </summary>
  ''' <param name="con">Connection to use</param>
  ''' <param name="ai_Id">Id of master item</param>
  Public Shared Function GetDescription(ByVal con As System.Data.OleDb.OleDbConnection, ByVal ai_Id As Integer) As String
    Try
      Dim lcmd_Master As New System.Data.OleDb.OleDbCommand
      lcmd_Master.Connection = con
      lcmd_Master.Connection.Open()
      lcmd_Master.CommandText = "SELECT Description FROM aInMasterItem WHERE Id=" & ai_Id
      ' ExecuteScalar returns Nothing when no row matches, which gives "[Unknown]". Any exception,
      ' including one from opening an already open connection, gives "[Error]".
      If IsNothing(lcmd_Master.ExecuteScalar) Then
        Return "[Unknown]"
      Else
        Return lcmd_Master.ExecuteScalar
      End If
    Catch ex As Exception
      Return "[Error]"
    Finally
      If con.State = ConnectionState.Open Then con.Close()
    End Try
  End Function


#Region "Properties"
  Public Property Id() As Integer
    Get
      Id = mi_Id
    End Get
    Set(ByVal value As Integer)
      mi_Id = value
    End Set
  End Property
  Public Property UId() As Integer
    Get
      UId = mi_UId
    End Get
    Set(ByVal value As Integer)
      mi_UId = value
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
  Public Property Status() As Support.cEnum.Status
    Get
      Status = me_Status
    End Get
    Set(ByVal value As Support.cEnum.Status)
      me_Status = value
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
#End Region
End Class
End Namespace
