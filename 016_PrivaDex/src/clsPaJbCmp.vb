' Holds one child line of an aPaJb record: its component id, calculation kind, Hours, Rate and
' Amount, plus display and reporting fields read from aCoCmp. An instance can be created empty,
' loaded from aPaJbCmp joined with aCoCmp, or copied from another instance. Save updates the row
' when Id is nonzero, and otherwise inserts a row and reads back the new identity. Only IdPaJb,
' IdCoCmp, Calculation, Hours, Rate and Amount are written. Box, ReportCode and ListPosition can
' be set only by the loading constructor or the copy constructor.
Imports PrivaDex.RenbeTix.Support

Friend Class clsPaJbCmp
  Private mi_Id As Integer
  Private mi_IdPaJb As Integer
  Private mi_IdCoCmp As Integer
  Private me_Calculation As cEnum.CmpCalculation
  Private mc_Hours As Decimal
  Private mc_Rate As Decimal
  Private mc_Amount As Decimal
  Private ms_Title As String
  Private ms_Abbreviation As String
  Private me_Box As cEnum.Form1099Box
  Private mi_Index As Integer
  Private me_ReportCode As cEnum.ReportCode
  Private mi_ListPosition As Integer

  ''' <summary>
  ''' Defaults to Variable, so clsPaJb.Calculate keeps whatever Amount is set and adds nothing to
  ''' TotalHours for this line.
  ''' </summary>
  Public Sub New()
    mi_Id = 0
    mi_IdPaJb = 0
    mi_IdCoCmp = 0
    me_Calculation = cEnum.CmpCalculation.Variable
    mc_Hours = 0
    mc_Rate = 0
    mc_Amount = 0
  End Sub

  ''' <summary>
  ''' Loads one stored line and its aCoCmp fields in a single joined query. Title receives the
  ''' abbreviation when ab_GetAbbreviations is True, while Abbreviation is filled either way.
  ''' </summary>
  Public Sub New(ByVal ai_Id As Integer, ByVal ab_GetAbbreviations As Boolean)
    Dim lo_Cmd As New OleDb.OleDbCommand
    Dim lo_Rd As OleDb.OleDbDataReader

    lo_Cmd.Connection = go_Company.Connection
    lo_Cmd.CommandText = "SELECT aCoCmp.Title, aCoCmp.Abbreviation, aCoCmp.Box, aCoCmp.ReportCode, aCoCmp.ListPosition, aPaJbCmp.Id, " & _
                         "aPaJbCmp.IdPaJb, aPaJbCmp.IdCoCmp, aPaJbCmp.Calculation, aPaJbCmp.Rate, aPaJbCmp.Hours, aPaJbCmp.Amount " & _
                         "FROM aCoCmp INNER JOIN aPaJbCmp ON aCoCmp.Id = aPaJbCmp.IdCoCmp WHERE aPaJbCmp.Id = " & ai_Id

    lo_Rd = lo_Cmd.ExecuteReader
    Try
      lo_Rd.Read()

      mi_Id = lo_Rd("Id")
      mi_IdPaJb = lo_Rd("IdPaJb")
      mi_IdCoCmp = lo_Rd("IdCoCmp")
      me_Calculation = lo_Rd("Calculation")
      mc_Hours = lo_Rd("Hours")
      mc_Rate = lo_Rd("Rate")
      mc_Amount = lo_Rd("Amount")
      If ab_GetAbbreviations Then
        ms_Title = lo_Rd("Abbreviation")
      Else
        ms_Title = lo_Rd("Title")
      End If
      ms_Abbreviation = lo_Rd("Abbreviation")
      me_Box = lo_Rd("Box")
      me_ReportCode = lo_Rd("ReportCode")
      mi_ListPosition = lo_Rd("ListPosition")

    Finally
      lo_Rd.Close()
    End Try

  End Sub

  ''' <summary>
  ''' Copies every field, including Id. Saving the copy therefore updates the same aPaJbCmp row
  ''' unless Id is first set to 0, as clsPaJb.Save does for a new parent.
  ''' </summary>
  Public Sub New(ByVal ao_PaJbCmp As clsPaJbCmp)

    mi_Id = ao_PaJbCmp.Id
    mi_IdPaJb = ao_PaJbCmp.IdPaJb
    mi_IdCoCmp = ao_PaJbCmp.IdCoCmp
    me_Calculation = ao_PaJbCmp.Calculation
    mc_Hours = ao_PaJbCmp.Hours
    mc_Rate = ao_PaJbCmp.Rate
    mc_Amount = ao_PaJbCmp.Amount
    mi_Index = ao_PaJbCmp.Index
    ms_Abbreviation = ao_PaJbCmp.Abbreviation
    ms_Title = ao_PaJbCmp.Title
    me_Box = ao_PaJbCmp.Box
    me_ReportCode = ao_PaJbCmp.ReportCode
    mi_ListPosition = ao_PaJbCmp.ListPosition

  End Sub

  ''' <summary>
  ''' Writes this line to aPaJbCmp, inserting when Id is 0 and updating the fetched row otherwise.
  ''' </summary>
  Public Sub Save()
    Dim lo_Da As New OleDb.OleDbDataAdapter
    Dim lo_Cb As New OleDb.OleDbCommandBuilder
    Dim lo_Dt As DataTable
    Dim lo_Cmd As OleDb.OleDbCommand
    Dim lo_Ro As DataRow
    Dim ls_Sql As String

    Try
      ls_Sql = "SELECT TOP 1 * FROM aPaJbCmp WHERE Id =" & mi_Id
      lo_Da.SelectCommand = New OleDb.OleDbCommand(ls_Sql, go_Company.Connection)
      ' Update needs this builder to generate the insert and update commands from the single-table
      ' select.
      lo_Cb = New OleDb.OleDbCommandBuilder(lo_Da)

      lo_Dt = New DataTable
      lo_Da.Fill(lo_Dt)

      If mi_Id = 0 Then
        lo_Ro = lo_Dt.NewRow
      Else
        lo_Ro = lo_Dt.Rows(0)
      End If

      lo_Ro("IdPaJb") = mi_IdPaJb
      lo_Ro("IdCoCmp") = mi_IdCoCmp
      lo_Ro("Calculation") = me_Calculation
      lo_Ro("Hours") = mc_Hours
      lo_Ro("Rate") = mc_Rate
      lo_Ro("Amount") = mc_Amount

      ' A new row is added to the table only after its fields are set, so Update issues an insert
      ' for it. An existing row is changed in place, so Update issues an update.
      If mi_Id = 0 Then
        lo_Dt.Rows.Add(lo_Ro)
      End If
      lo_Da.Update(lo_Dt)

      ' The new identity is read on the same connection right after the insert and stored as Id,
      ' so a later Save updates this row instead of inserting again.
      If mi_Id = 0 Then
        ls_Sql = "SELECT @@IDENTITY AS IdNew FROM aPaJbCmp"
        lo_Cmd = New OleDb.OleDbCommand(ls_Sql, go_Company.Connection)
        mi_Id = lo_Cmd.ExecuteScalar
      End If

    Catch e As Exception
      Throw
    End Try

  End Sub

  Public Property Id() As Integer
    Get
      Id = mi_Id
    End Get
    Set(ByVal Value As Integer)
      mi_Id = Value
    End Set
  End Property

  Public Property IdPaJb() As Integer
    Get
      IdPaJb = mi_IdPaJb
    End Get
    Set(ByVal Value As Integer)
      mi_IdPaJb = Value
    End Set
  End Property

  Public Property IdCoCmp() As Integer
    Get
      IdCoCmp = mi_IdCoCmp
    End Get
    Set(ByVal Value As Integer)
      mi_IdCoCmp = Value
    End Set
  End Property

  Friend Property Calculation() As cEnum.CmpCalculation
    Get
      Calculation = me_Calculation
    End Get
    Set(ByVal Value As cEnum.CmpCalculation)
      me_Calculation = Value
    End Set
  End Property

  Public Property Hours() As Decimal
    Get
      Hours = mc_Hours
    End Get
    Set(ByVal Value As Decimal)
      mc_Hours = Value
    End Set
  End Property

  Public Property Rate() As Decimal
    Get
      Rate = mc_Rate
    End Get
    Set(ByVal Value As Decimal)
      mc_Rate = Value
    End Set
  End Property

  Public Property Amount() As Decimal
    Get
      Amount = mc_Amount
    End Get
    Set(ByVal Value As Decimal)
      mc_Amount = Value
    End Set
  End Property

  Public Property Title() As String
    Get
      Title = ms_Title
    End Get
    Set(ByVal Value As String)
      ms_Title = Value
    End Set
  End Property

  ''' <summary>
  ''' Box, ReportCode and ListPosition have no setter. An instance built with New() keeps their
  ''' default values.
  ''' </summary>
  Friend ReadOnly Property Box() As cEnum.Form1099Box
    Get
      Box = me_Box
    End Get
  End Property

  Public Property Index() As Integer
    Get
      Index = mi_Index
    End Get
    Set(ByVal Value As Integer)
      mi_Index = Value
    End Set
  End Property

  Public Property Abbreviation() As String
    Get
      Abbreviation = ms_Abbreviation
    End Get
    Set(ByVal Value As String)
      ms_Abbreviation = Value
    End Set
  End Property

  Friend ReadOnly Property ReportCode() As cEnum.ReportCode
    Get
      ReportCode = me_ReportCode
    End Get
  End Property

  Public ReadOnly Property ListPosition() As Integer
    Get
      ListPosition = mi_ListPosition
    End Get
  End Property

  ''' <summary>
  ''' Tests the NonMonetary flag bit of ReportCode. It returns True whenever that bit is set,
  ''' whatever other bits are present, and False when the bit is clear.
  ''' </summary>
  Public ReadOnly Property NonMonetary() As Boolean
    Get
      NonMonetary = ((me_ReportCode And cEnum.ReportCode.NonMonetary) <> 0)
    End Get
  End Property

End Class
