' Holds one aInDefaultItem row in memory and keeps it in step with the table. An item is either
' created blank, with Id 0 marking it as not yet stored, or read from the table by Id, after which
' its Description is looked up from the master item it refers to. Save uses Id and Status to
' choose between insert, update and delete, and opens and closes the given connection itself.
' Items sort in ascending ListPosition through IComparable.
Imports RenbeTix.Support

Namespace RenbeTix.Invoice
Public Class cInDefaultItem
  Implements IComparable

  #Region " Constructors "
  Public Sub New
    ' Save treats Id 0 as a new record, so a blank item is inserted rather than updated the first
    ' time it is saved.
    mi_Id = 0
    mi_IdMaster = 0
    ms_Description = ""
    mi_ListPosition = 0
    mo_Calculation = cEnum.InCalculation.LineValue
    mn_Quantity = 0
    mn_Rate = 0
    mn_Amount = 0
    mb_IncludeIfZero = False
    mb_IncludeQuantity = False
    mb_IncludeRate = False
    mb_ApplyAsCredit = False
    mb_CanEditDescription = False
    mb_ApplyToTotal = True
  End Sub

  '\\ constructor to create new object from database record
  Public Sub New(ByVal con As OleDb.OleDbConnection, ByVal ai_Id As Integer)
    Try
      Dim cmd As New OleDb.OleDbCommand
      cmd.Connection = con
      cmd.Connection.Open()
      ' OleDb binds parameters by position, so the name given to AddWithValue is not matched
      ' against the ? placeholder.
      cmd.CommandText = "SELECT * FROM aInDefaultItem WHERE Id = ?"
      cmd.Parameters.AddWithValue("Id", ai_Id)
      Dim dr As OleDb.OleDbDataReader = cmd.ExecuteReader
      ' If no row matches, reading the columns throws and the error is passed on to the caller
      ' once the connection is closed.
      dr.Read
      mi_Id = dr("Id")
      mi_IdMaster = dr("IdMaster")
      mi_ListPosition = dr("ListPosition")
      mo_Calculation = dr("Calculation")
      mn_Quantity = dr("Quantity")
      mn_Rate = dr("Rate")
      mn_Amount = dr("Amount")
      mb_IncludeIfZero = dr("IncludeIfZero")
      mb_IncludeQuantity = dr("IncludeQuantity")
      mb_IncludeRate = dr("IncludeRate")
      mb_ApplyAsCredit = dr("ApplyAsCredit")
      mb_CanEditDescription = dr("CanEditDescription")
      mb_ApplyToTotal = dr("ApplyToTotal")
      dr.Close
    Catch
      ' The rethrow only lets the Finally close the connection, and any read failure still reaches
      ' the caller.
      Throw
    Finally
      If con.State = ConnectionState.Open Then
        con.Close
      End If
    End Try
    ' This runs after the Finally has closed con and uses the shared connection rather than con.
    ' Description comes from the master item, and Save never writes it back.
    ms_Description = cInMasterItem.GetDescription(InvoiceCommon.fu_Core.Pg.Connection, mi_IdMaster)
  End Sub
  #End Region
  
  #Region " Methods "
  
  Public Sub Save(ByVal con As OleDb.OleDbConnection)
    Dim s As String = ""
    Try
      Dim cmd As New OleDb.OleDbCommand
      cmd.Connection = con
      cmd.Connection.Open()
      ' Every Status except Delete takes the insert-or-update path, including an item whose Status
      ' was never set.
      If mo_Status <> cEnum.Status.Delete Then
        ' For a new item with Id 0, this query usually matches no row, but it still gives the
        ' DataTable the table's columns, so NewRow has a schema to build from.
        cmd.CommandText = "SELECT TOP 1 * FROM aInDefaultItem WHERE Id = ?"
        cmd.Parameters.AddWithValue("Id", mi_Id)
        Dim da As New OleDb.OleDbDataAdapter
        da.SelectCommand = cmd
        ' The builder derives from this SELECT the INSERT and UPDATE commands that da.Update runs.
        Dim cb As New OleDb.OleDbCommandBuilder(da)
        Dim dt As New DataTable
        Dim dr As DataRow
        da.Fill(dt)
        If mi_Id = 0 Then
          dr = dt.NewRow
        Else
          ' If the row for an existing Id is gone from the table, Rows(0) throws, and the error
          ' ends up in the message box below.
          dr = dt.Rows(0)
        End If
        dr("IdMaster") = mi_IdMaster
        dr("ListPosition") = mi_ListPosition
        dr("Calculation") = mo_Calculation
        dr("Quantity") = mn_Quantity
        dr("Rate") = mn_Rate
        dr("Amount") = mn_Amount
        dr("IncludeIfZero") = mb_IncludeIfZero
        dr("IncludeQuantity") = mb_IncludeQuantity
        dr("IncludeRate") = mb_IncludeRate
        dr("ApplyAsCredit") = mb_ApplyAsCredit
        dr("CanEditDescription") = mb_CanEditDescription
        dr("ApplyToTotal") = mb_ApplyToTotal
        If mi_Id = 0 Then dt.Rows.Add(dr)
        da.Update(dt)
        If mi_Id = 0 Then
          cmd.Parameters.Clear()
          ' @@IDENTITY returns the last identity value created on this connection, so it must run
          ' before the connection closes. ExecuteScalar takes the first column of the first row.
          cmd.CommandText = "SELECT @@IDENTITY AS IdNew FROM aInDefaultItem"
          mi_Id = cmd.ExecuteScalar
        End If
      Else
        cmd.CommandText = "DELETE FROM aInDefaultItem WHERE Id = ?"
        cmd.Parameters.AddWithValue("Id", mi_Id)
        cmd.ExecuteNonQuery
      End If
    Catch ex As Exception
      ' The error is shown but not rethrown, so a caller such as cInDefault.Save goes on to the
      ' next item.
      MessageBox.Show(ex.ToString)
    Finally
      If con.State = ConnectionState.Open Then
        con.Close
      End If
    End Try
  End Sub
  #End Region
  
  #Region " IComparable Implementation "
  ''' <summary>
  ''' Sorts ascending by ListPosition: with Me at 2 and obj at 5, 5 &lt; 2 is false and the
  ''' positions differ, so -1 puts Me first.
  ''' </summary>
  Private Function Compare(ByVal obj As Object) As Integer Implements IComparable.CompareTo
    Dim m As cInDefaultItem = obj
    If m.ListPosition <  Me.ListPosition Then
      Return 1
    ElseIf m.ListPosition = Me.ListPosition Then
      Return 0
    Else
      Return -1
    End If
  End Function
  #End Region
  
  #Region " Fields "
  Private mi_Id As Integer
  Private mi_IdMaster As Integer
  Private ms_Description As String
  Private mi_ListPosition As Integer
  Private mo_Calculation As Support.cEnum.InCalculation
  Private mn_Quantity As Decimal
  Private mn_Rate As Decimal
  Private mn_Amount As Decimal
  Private mb_IncludeIfZero As Boolean
  Private mb_IncludeQuantity As Boolean
  Private mb_IncludeRate As Boolean
  Private mb_ApplyAsCredit As Boolean
  Private mb_CanEditDescription As Boolean
  Private mb_ApplyToTotal As Boolean
  ''' <summary>
  ''' Index and Status exist only in memory: Save never stores either one, and Status only chooses
  ''' the statement that Save runs.
  ''' </summary>
  Private mi_Index As Integer
  Private mo_Status as cEnum.Status
  #End Region
  
  #Region " Properties "
  Public Property Id() As Integer
    Get
      Return mi_Id
    End Get
    Set(ByVal Value As Integer)
      mi_Id = Value
    End Set
  End Property
  Public Property IdMaster() As Integer
    Get
      Return mi_IdMaster
    End Get
    Set(ByVal Value As Integer)
      mi_IdMaster = Value
    End Set
  End Property
  Public ReadOnly Property Description() As String
    Get
      Return ms_Description
    End Get
  End Property
  Public Property ListPosition() As Integer
    Get
      Return mi_ListPosition
    End Get
    Set(ByVal Value As Integer)
      mi_ListPosition = Value
    End Set
  End Property
  Public Property Calculation() As Support.cEnum.InCalculation
    Get
      Return mo_Calculation
    End Get
    Set(ByVal Value As Support.cEnum.InCalculation)
      mo_Calculation = Value
    End Set
  End Property
  Public Property Quantity() As Decimal
    Get
      Return mn_Quantity
    End Get
    Set(ByVal Value As Decimal)
      mn_Quantity = Value
    End Set
  End Property
  Public Property Rate() As Decimal
    Get
      Return mn_Rate
    End Get
    Set(ByVal Value As Decimal)
      mn_Rate = Value
    End Set
  End Property
  Public Property Amount() As Decimal
    Get
      Return mn_Amount
    End Get
    Set(ByVal Value As Decimal)
      mn_Amount = Value
    End Set
  End Property
  Public Property IncludeIfZero() As Boolean
    Get
      Return mb_IncludeIfZero
    End Get
    Set(ByVal Value As Boolean)
      mb_IncludeIfZero = Value
    End Set
  End Property
  Public Property IncludeQuantity() As Boolean
    Get
      Return mb_IncludeQuantity
    End Get
    Set(ByVal Value As Boolean)
      mb_IncludeQuantity = Value
    End Set
  End Property
  Public Property IncludeRate() As Boolean
    Get
      Return mb_IncludeRate
    End Get
    Set(ByVal Value As Boolean)
      mb_IncludeRate = Value
    End Set
  End Property
  Public Property ApplyAsCredit() As Boolean
    Get
      Return mb_ApplyAsCredit
    End Get
    Set(ByVal Value As Boolean)
      mb_ApplyAsCredit = Value
    End Set
  End Property
  Public Property CanEditDescription() As Boolean
    Get
      Return mb_CanEditDescription
    End Get
    Set(ByVal Value As Boolean)
      mb_CanEditDescription = Value
    End Set
  End Property
  Public Property ApplyToTotal() As Boolean
    Get
      Return mb_ApplyToTotal
    End Get
    Set(ByVal Value As Boolean)
      mb_ApplyToTotal = Value
    End Set
  End Property
  Public Property Index() As Integer
    Get
      Return mi_Index
    End Get
    Set(ByVal Value As Integer)
      mi_Index = Value
    End Set
  End Property
  Public Property Status() As cEnum.Status
    Get
      Return mo_Status
    End Get
    Set(ByVal Value As cEnum.Status)
      mo_Status = Value
    End Set
  End Property
  #End Region
  
End Class
End Namespace
