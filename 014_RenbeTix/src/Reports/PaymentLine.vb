' Holds one payment line, a row of aPmtLine tied to a company pay-line definition in aCoDpoLine,
' for use in reports. One constructor builds an unsaved line from the definition, copying its
' liability and refund flags and its title, anchor and report-if-zero settings; the other reloads
' a stored line and loads those settings only on request. Save inserts while Id is 0 and otherwise
' updates, then keeps the new identity so later saves update the same row. All queries run on the
' shared AppState.Company connection.
Namespace Reports
Friend Class PaymentLine
#Region " Properties "
	Public Property Id() As Integer
		Get
			Return iz_Id
		End Get

		Set(ByVal Value As Integer)
			iz_Id = Value
		End Set

  End Property

  Public Property IdPmt() As Integer
    Get
      Return iz_IdPmt
    End Get

    Set(ByVal Value As Integer)
      iz_IdPmt = Value
    End Set

  End Property

  Public Property IdCoDpoLine() As Integer
    Get
      Return iz_IdCoDpoLine
    End Get

    Set(ByVal Value As Integer)
      iz_IdCoDpoLine = Value
    End Set

  End Property

  ''' <summary>
  ''' Read-only because the flag is taken from the pay-line definition or the stored row, not set by
  ''' callers.
  ''' </summary>
  Public ReadOnly Property ApplyToLiability() As Boolean
    Get
      Return iz_ApplyToLiability
    End Get

  End Property

  Public ReadOnly Property IsRefund() As Boolean
    Get
      Return iz_IsRefund
    End Get

  End Property

  Public Property Amount() As Decimal
    Get
      Return iz_Amount
    End Get

    Set(ByVal Value As Decimal)
      iz_Amount = Value
    End Set

  End Property

  ''' <summary>
  ''' Kept only in memory: Save does not write it, and both constructors reset it to 0.
  ''' </summary>
  Public Property Index() As Integer
    Get
      Return iz_Idx
    End Get

    Set(ByVal Value As Integer)
      iz_Idx = Value
    End Set

  End Property

  Public ReadOnly Property Title() As String
    Get
      Return iz_Title
    End Get

  End Property

  Public ReadOnly Property ReportIfZero() As Boolean
    Get
      Return iz_ReportIfZero
    End Get

  End Property

  ''' <summary>
  ''' Like Title and ReportIfZero, this is set only by Load_Title, so it keeps its default value
  ''' when the line was loaded without a title.
  ''' </summary>
  Friend ReadOnly Property Anchor() As RenbeTix.Support.cEnum.DpoLineAnchor
    Get
      Return iz_Anchor
    End Get

  End Property
#End Region

#Region " Members "
  ''' <summary>
  ''' Zero marks a line not yet in aPmtLine; Save relies on this to choose between insert and
  ''' update.
  ''' </summary>
  Private iz_Id As Integer
  Private iz_IdPmt As Integer
  Private iz_IdCoDpoLine As Integer
  Private iz_ApplyToLiability As Boolean
  Private iz_IsRefund As Boolean
  Private iz_ReportIfZero As Boolean
  Private iz_Amount As Decimal
  Private iz_Anchor As RenbeTix.Support.cEnum.DpoLineAnchor
  Private iz_Idx As Integer
  Private iz_Title As String
#End Region

#Region " Methods "
  ''' <summary>
  ''' The flags are copied from the definition at creation, so a later change to the definition does
  ''' not alter this line once it is saved.
  ''' </summary>
  Public Sub New(ByVal ai_IdCoDpoLine As Integer)
  '****************************************************************
  '  Purpose: Creates a new line
  'Arguments: ai_IdCoDpoLine = the company pay line ID
  ' Returned: N/a
  'Called by: N/a
  '****************************************************************
    Dim aco_Cmd As New OleDb.OleDbCommand
    Dim rd_Data As OleDb.OleDbDataReader

    aco_Cmd.Connection = AppState.Company.Connection
    aco_Cmd.CommandText = "SELECT ApplyToLiability, IsRefund FROM aCoDpoLine " & _
                        "WHERE Id = " & ai_IdCoDpoLine
    rd_Data = aco_Cmd.ExecuteReader()
    Try
      rd_Data.Read()
      iz_ApplyToLiability = rd_Data("ApplyToLiability")
      iz_IsRefund = rd_Data("IsRefund")
    Finally
      rd_Data.Close()
    End Try

    ' Id 0 makes the first Save an insert; amount and payment stay 0 until the caller sets them.
    iz_Id = 0
    iz_IdPmt = 0
    iz_IdCoDpoLine = ai_IdCoDpoLine
    iz_Amount = 0
    iz_Idx = 0
    Load_Title()

  End Sub

  ''' <summary>
  ''' Pass ab_GetTitle False when only amounts and flags are needed, which avoids a second query
  ''' against aCoDpoLine.
  ''' </summary>
  Public Sub New(ByVal ai_Id As Integer, _
                 ByVal ab_GetTitle As Boolean)
  '****************************************************************
  '  Purpose: Loads the class from an existing PmtLine
  'Arguments: ai_Id = class ID
  '           ab_GetTitle = load title?
  ' Returned: N/a
  'Called by: N/a
  '****************************************************************
    Dim aco_Cmd As New OleDb.OleDbCommand
    Dim rd_Data As OleDb.OleDbDataReader

    aco_Cmd.Connection = AppState.Company.Connection
    aco_Cmd.CommandText = "SELECT * FROM aPmtLine " & _
                          "WHERE Id = " & ai_Id
    rd_Data = aco_Cmd.ExecuteReader()
    Try
      rd_Data.Read()
      iz_Id = rd_Data("Id")
      iz_IdPmt = rd_Data("IdPmt")
      iz_IdCoDpoLine = rd_Data("IdCoDpoLine")
      iz_ApplyToLiability = rd_Data("ApplyToLiability")
      iz_IsRefund = rd_Data("IsRefund")
      iz_Amount = rd_Data("Amount")
    Finally
      rd_Data.Close()
    End Try

    iz_Idx = 0

    If ab_GetTitle Then
      Load_Title()
    End If

  End Sub

  ''' <summary>
  ''' Reads iz_IdCoDpoLine, so it must run after that field is set, as both constructors do.
  ''' </summary>
  Private Sub Load_Title()
  '****************************************************************
  '  Purpose: Loads information from aCoDpoLine
  'Arguments: N/a
  ' Returned: N/a
  'Called by: N/a
  '****************************************************************
    Dim aco_Cmd As New OleDb.OleDbCommand
    Dim rd_Data As OleDb.OleDbDataReader

    aco_Cmd.Connection = AppState.Company.Connection
    aco_Cmd.CommandText = "SELECT Title, Anchor, ReportIfZero FROM aCoDpoLine " & _
                          "WHERE Id = " & iz_IdCoDpoLine
    rd_Data = aco_Cmd.ExecuteReader()
    rd_Data.Read()
    iz_Title = rd_Data("Title")
    iz_ReportIfZero = rd_Data("ReportIfZero")
    iz_Anchor = rd_Data("Anchor")
    rd_Data.Close()

  End Sub

  ''' <summary>
  ''' The select below gives the command builder the table and columns it uses to generate the
  ''' insert and update statements that aco_Adp.Update runs.
  ''' </summary>
  Public Sub Save()
  '****************************************************************
  '  Purpose: Saves the line
  'Arguments: N/a
  ' Returned: N/a
  '****************************************************************
    Dim aco_Cmd As New OleDb.OleDbCommand
    Dim aco_CmdBld As OleDb.OleDbCommandBuilder
    Dim aco_Adp As New OleDb.OleDbDataAdapter()
    Dim dat_Lines As DataTable = New DataTable
    Dim row_Line As DataRow

  '---  retrieve from the database
    ' create and set select command
    aco_Cmd.Connection = AppState.Company.Connection
    aco_Cmd.CommandText = "SELECT TOP 1 * FROM aPmtLine " & _
                          "WHERE Id = " & iz_Id
    ' set data adapter's select command
    aco_Adp.SelectCommand = aco_Cmd
    ' create the command builder
    aco_CmdBld = New OleDb.OleDbCommandBuilder(aco_Adp)
    ' get the data
    aco_Adp.Fill(dat_Lines)

  '---  create/load the row
    If iz_Id = 0 Then
      row_Line = dat_Lines.NewRow()

    Else
      ' For a saved line, the select returns its existing row, which is changed in place so Update
      ' issues an update rather than an insert.
      row_Line = dat_Lines.Rows(0)

    End If

  '---  store the data
    row_Line("IdPmt") = iz_IdPmt
    row_Line("IdCoDpoLine") = iz_IdCoDpoLine
    row_Line("ApplyToLiability") = iz_ApplyToLiability
    row_Line("IsRefund") = iz_IsRefund
    row_Line("Amount") = iz_Amount

    If iz_Id = 0 Then
      ' Only added rows are inserted by Update, so a new row must join the table before the update
      ' runs.
      dat_Lines.Rows.Add(row_Line)
    End If

  '---  update the database
    aco_Adp.Update(dat_Lines)

  '---  get the new Id
    If iz_Id = 0 Then
      ' Runs on the same connection straight after the insert, so it reads the identity produced
      ' by that insert; for example, a new line saved as row 42 gets iz_Id 42, and its next Save
      ' selects Id = 42 and updates it.
      aco_Cmd.CommandText = "SELECT @@IDENTITY AS IdNew FROM aPmtLine"
      iz_Id = aco_Cmd.ExecuteScalar()
    End If

  End Sub
#End Region

End Class
End Namespace
