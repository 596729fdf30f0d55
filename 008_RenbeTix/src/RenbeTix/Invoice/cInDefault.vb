' Loads the rows of aInDefaultItem, ordered by ListPosition, into a list of cInDefaultItem objects
' and saves them back through one shared connection. The constructor reads only the Ids first,
' then builds each item from its own query, numbering them 1, 2, 3… and marking them Current. Save
' then has each item insert, update or delete itself according to its Status.
Imports RenbeTix.Support

Namespace RenbeTix.Invoice

Public Class cInDefault
  #Region "Constructor"
  Public Sub New()
    Dim Cmd As OleDb.OleDbCommand = New OleDb.OleDbCommand
    Dim da As OleDb.OleDbDataAdapter
    Dim dt As DataTable = New DataTable
    Dim m As cInDefaultItem
    Dim dr As DataRow
    Cmd.Connection = InvoiceCommon.fu_Core.Pg.Connection
    Cmd.Connection.Open()
    Try
      Cmd.CommandText = "SELECT Id FROM aInDefaultItem ORDER BY ListPosition"
      da = New OleDb.OleDbDataAdapter
      da.SelectCommand = Cmd
      da.Fill(dt)
    Finally
      ' Closed before the loop because each cInDefaultItem constructor opens this same connection
      ' itself, and opening a connection that is already open throws.
      Cmd.Connection.Close()
    End Try
    For Each dr In dt.Rows
      m = New cInDefaultItem(InvoiceCommon.fu_Core.Pg.Connection, dr("Id"))
      ' MaxIndex ends equal to the number of rows loaded: three rows give indexes 1 to 3 and
      ' MaxIndex 3.
      mi_MaxIndex += 1
      m.Index = mi_MaxIndex
      m.Status = cEnum.Status.Current
      mo_ItemList.Add(m)
    Next
  End Sub
  #End Region
  
  #Region "Methods"
  Public Sub Save
    Dim m As cInDefaultItem
    For Each m In mo_ItemList
      m.Save(InvoiceCommon.fu_Core.Pg.Connection)
    Next
  End Sub
  #End Region
  
  
  #Region "Fields"
  Dim mo_ItemList As New List(Of cInDefaultItem)
  Dim mi_MaxIndex As Integer = 0
  #End Region
  
  #Region "Properties"
  Public Property ItemList() As List(Of cInDefaultItem)
    Get
      Return mo_ItemList
    End Get
    Set(ByVal value As List(Of cInDefaultItem))
      mo_ItemList = value
    End Set
  End Property
  Public Property MaxIndex() As Integer
    Get
      Return mi_MaxIndex
    End Get
    Set(ByVal value As Integer)
      mi_MaxIndex = value
    End Set
  End Property
  #End Region
End Class
End Namespace
