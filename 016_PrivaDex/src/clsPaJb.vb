' Builds one aPaJb record together with its list of clsPaJbCmp child lines. The record can be
' seeded from the component setup of an aRc row, loaded from an existing aPaJb row, or copied from
' another instance. Calculate derives each child's Amount from its Hours and Rate according to its
' Calculation and fills TotalHours and TotalAmount. Save writes the parent row first and reads
' back its new Id when it was 0, then stamps that Id on every child and saves each child. All
' queries run on the shared go_Company.Connection, and an Id of 0 marks a record that has not been
' stored yet.
Imports PrivaDex.RenbeTix.Support

Friend Class clsPaJb

  ''' <summary>
  ''' A value of 0 means no aPaJb row exists yet, and Save then inserts a row and replaces this
  ''' value with the new identity.
  ''' </summary>
  Private mi_Id As Integer
  Private mi_IdPa As Integer
  Private mi_IdJ1 As Integer
  Private mi_IdJ2 As Integer
  Private mi_IdJ3 As Integer
  ''' <summary>
  ''' Child lines are kept in load order, and each loading constructor sets a child's Index to its
  ''' 1-based position.
  ''' </summary>
  Private mo_JbCmpAL As New ArrayList
  Private mi_Index As Integer
  Private ms_J1Title As String
  Private ms_J2Title As String
  Private ms_J3Title As String
  ''' <summary>
  ''' Both totals are set only by Calculate and stay 0 until it runs; Save does not write them.
  ''' </summary>
  Private mc_TotalHours As Decimal
  Private mc_TotalAmount As Decimal

  ''' <summary>
  ''' Seeds an unsaved record from aRc row ai_IdRc, taking its three J ids and one child per aRcCmp
  ''' row of that aRc. Every child gets Id 0, so Save inserts all of them. The J titles are not
  ''' loaded here.
  ''' </summary>
  Public Sub New(ByVal ai_IdPa As Integer, ByVal ai_IdRc As Integer)
    Dim lo_Cmd As New OleDb.OleDbCommand
    Dim lo_Rd As OleDb.OleDbDataReader
    Dim lo_Cmp As clsPaJbCmp
    Dim li_Index As Integer

    lo_Cmd.Connection = go_Company.Connection
    lo_Cmd.CommandText = "SELECT IdJ1, IdJ2, IdJ3 FROM aRc WHERE Id = " & ai_IdRc

    lo_Rd = lo_Cmd.ExecuteReader
    Try
      lo_Rd.Read()

      mi_Id = 0
      mi_IdPa = ai_IdPa
      mi_IdJ1 = lo_Rd("IdJ1")
      mi_IdJ2 = lo_Rd("IdJ2")
      mi_IdJ3 = lo_Rd("IdJ3")

    Finally
      ' The reader is closed before the next query, because the same command and connection are
      ' reused for the component select.
      lo_Rd.Close()
    End Try

    mo_JbCmpAL.Clear()
    lo_Cmd.CommandText = "SELECT aCoCmp.Title, aCoCmp.Abbreviation, aRcCmp.IdCoCmp, aRcCmp.Calculation, " & _
                         "aRcCmp.Rate, aRcCmp.Basis FROM aCoCmp INNER JOIN aRcCmp ON aCoCmp.Id = aRcCmp.IdCoCmp " & _
                         "WHERE aRcCmp.IdRc = " & ai_IdRc
    lo_Rd = lo_Cmd.ExecuteReader
    Try
      li_Index = 0
      Do While lo_Rd.Read()
        li_Index += 1
        lo_Cmp = New clsPaJbCmp
        lo_Cmp.Id = 0
        lo_Cmp.Title = lo_Rd("Title")
        lo_Cmp.Abbreviation = lo_Rd("Abbreviation")
        lo_Cmp.IdCoCmp = lo_Rd("IdCoCmp")
        lo_Cmp.Hours = 0
        lo_Cmp.Rate = lo_Rd("Rate")
        lo_Cmp.Calculation = lo_Rd("Calculation")
        ' Variable and Fixed children take their Amount from the aRcCmp Basis. Hourly, Piece and
        ' PercentOfSales children start at 0, because Calculate derives their Amount from Hours,
        ' which starts at 0.
        Select Case lo_Cmp.Calculation
          Case cEnum.CmpCalculation.Variable, cEnum.CmpCalculation.Fixed
            lo_Cmp.Amount = lo_Rd("Basis")
          Case cEnum.CmpCalculation.Hourly, cEnum.CmpCalculation.Piece, cEnum.CmpCalculation.PercentOfSales
            lo_Cmp.Amount = 0
        End Select
        ' The count starts at 1, so the third row read gets Index 3.
        lo_Cmp.Index = li_Index
        mo_JbCmpAL.Add(lo_Cmp)
      Loop
    Finally
      lo_Rd.Close()
    End Try

  End Sub

  ''' <summary>
  ''' Loads stored aPaJb row ai_Id and its children. ab_GetAbbreviations decides whether the J
  ''' titles and each child's Title hold the Abbreviation column or the Title column.
  ''' </summary>
  Public Sub New(ByVal ai_Id As Integer, ByVal ab_GetAbbreviations As Boolean)
    Dim lo_Cmd As New OleDb.OleDbCommand
    Dim lo_Ad As OleDb.OleDbDataAdapter
    Dim lo_Ta As DataTable
    Dim lo_Cmp As clsPaJbCmp
    Dim lo_Rd As OleDb.OleDbDataReader
    Dim lo_Ro As DataRow
    Dim li_Index As Integer

    lo_Cmd.Connection = go_Company.Connection
    lo_Cmd.CommandText = "SELECT * FROM aPaJb WHERE Id = " & ai_Id
    lo_Rd = lo_Cmd.ExecuteReader
    Try
      lo_Rd.Read()

      mi_Id = ai_Id
      mi_IdPa = lo_Rd("IdPa")
      mi_IdJ1 = lo_Rd("IdJ1")
      mi_IdJ2 = lo_Rd("IdJ2")
      mi_IdJ3 = lo_Rd("IdJ3")

    Finally
      lo_Rd.Close()
    End Try

    If ab_GetAbbreviations Then
      lo_Cmd.CommandText = "SELECT Abbreviation FROM aJ1 WHERE Id = " & mi_IdJ1
      ms_J1Title = lo_Cmd.ExecuteScalar
      lo_Cmd.CommandText = "SELECT Abbreviation FROM aJ2 WHERE Id = " & mi_IdJ2
      ms_J2Title = lo_Cmd.ExecuteScalar
      lo_Cmd.CommandText = "SELECT Abbreviation FROM aJ3 WHERE Id = " & mi_IdJ3
      ms_J3Title = lo_Cmd.ExecuteScalar
    Else
      lo_Cmd.CommandText = "SELECT Title FROM aJ1 WHERE Id = " & mi_IdJ1
      ms_J1Title = lo_Cmd.ExecuteScalar
      lo_Cmd.CommandText = "SELECT Title FROM aJ2 WHERE Id = " & mi_IdJ2
      ms_J2Title = lo_Cmd.ExecuteScalar
      lo_Cmd.CommandText = "SELECT Title FROM aJ3 WHERE Id = " & mi_IdJ3
      ms_J3Title = lo_Cmd.ExecuteScalar
    End If

    ' Only child ids are fetched here. Each clsPaJbCmp constructor then runs its own joined query.
    ' Fill completes before the loop, so no reader is left open on the connection while the
    ' children query it.
    lo_Ad = New OleDb.OleDbDataAdapter
    lo_Cmd.CommandText = "SELECT Id FROM aPaJbCmp WHERE IdPaJb = " & ai_Id
    lo_Ad.SelectCommand = lo_Cmd

    lo_Ta = New DataTable
    lo_Ad.Fill(lo_Ta)

    li_Index = 0
    For Each lo_Ro In lo_Ta.Rows
      li_Index += 1
      lo_Cmp = New clsPaJbCmp(lo_Ro("Id"), ab_GetAbbreviations)
      lo_Cmp.Index = li_Index
      mo_JbCmpAL.Add(lo_Cmp)
    Next

  End Sub

  ''' <summary>
  ''' Copies the fields and builds a new clsPaJbCmp for each child, so changing the copy's children
  ''' leaves the source's children untouched. Child Ids are copied too. The totals are not copied
  ''' and stay 0 until Calculate runs.
  ''' </summary>
  Public Sub New(ByVal ao_PaJb As clsPaJb)
    Dim lo_PaJbCmp As clsPaJbCmp

    mi_Id = ao_PaJb.Id
    mi_IdPa = ao_PaJb.IdPa
    mi_IdJ1 = ao_PaJb.IdJ1
    mi_IdJ2 = ao_PaJb.IdJ2
    mi_IdJ3 = ao_PaJb.IdJ3
    mi_Index = ao_PaJb.Index
    ms_J1Title = ao_PaJb.J1Title
    ms_J2Title = ao_PaJb.J2Title
    ms_J3Title = ao_PaJb.J3Title

    For Each lo_PaJbCmp In ao_PaJb.JbCmpAL
      mo_JbCmpAL.Add(New clsPaJbCmp(lo_PaJbCmp))
    Next

  End Sub

  ''' <summary>
  ''' Hourly and Piece use Hours × Rate, so 7.5 × 20 gives 150. PercentOfSales uses Hours × Rate /
  ''' 100, so 1234.56 × 5 / 100 gives 61.728 before rounding. Only these three kinds add to
  ''' TotalHours. Variable and Fixed keep their Amount, but every child is rounded with cGen.Round
  ''' at OneCent and added to TotalAmount.
  ''' </summary>
  Public Sub Calculate()
    Dim lo_ImCmp As clsPaJbCmp

    mc_TotalAmount = 0
    mc_TotalHours = 0

    For Each lo_ImCmp In mo_JbCmpAL
      Select Case lo_ImCmp.Calculation
        Case cEnum.CmpCalculation.Hourly, cEnum.CmpCalculation.Piece
          lo_ImCmp.Amount = lo_ImCmp.Hours * lo_ImCmp.Rate
          mc_TotalHours += lo_ImCmp.Hours
        Case cEnum.CmpCalculation.PercentOfSales
          lo_ImCmp.Amount = lo_ImCmp.Hours * lo_ImCmp.Rate / 100
          mc_TotalHours += lo_ImCmp.Hours
      End Select
      lo_ImCmp.Amount = cGen.Round(lo_ImCmp.Amount, cEnum.Round.OneCent)
      mc_TotalAmount += lo_ImCmp.Amount
    Next

  End Sub

  ''' <summary>
  ''' The parent must be saved before the children, because each child is stamped with the parent's
  ''' Id as IdPaJb.
  ''' </summary>
  Public Sub Save()
    Dim lo_Da As OleDb.OleDbDataAdapter
    Dim lo_Dt As DataTable
    Dim lo_Cb As OleDb.OleDbCommandBuilder
    Dim lo_Cmp As clsPaJbCmp
    Dim lo_Cmd As OleDb.OleDbCommand
    Dim lo_Ro As DataRow

    lo_Cmd = New OleDb.OleDbCommand
    lo_Cmd.Connection = go_Company.Connection
    lo_Cmd.CommandText = "SELECT TOP 1 * FROM aPaJb WHERE Id =" & mi_Id

    lo_Da = New OleDb.OleDbDataAdapter
    lo_Da.SelectCommand = lo_Cmd
    ' The command builder derives the insert and update commands that Update needs from this
    ' select.
    lo_Cb = New OleDb.OleDbCommandBuilder(lo_Da)

    lo_Dt = New DataTable
    lo_Da.Fill(lo_Dt)

    ' For a new parent, every child Id is reset to 0 so each child inserts a fresh aPaJbCmp row,
    ' even when it was copied from a stored child.
    If mi_Id = 0 Then
      lo_Ro = lo_Dt.NewRow
      For Each lo_Cmp In Me.JbCmpAL
        lo_Cmp.Id = 0
      Next
    Else
      lo_Ro = lo_Dt.Rows(0)
    End If
    lo_Ro("IdPa") = mi_IdPa
    lo_Ro("IdJ1") = mi_IdJ1
    lo_Ro("IdJ2") = mi_IdJ2
    lo_Ro("IdJ3") = mi_IdJ3
    If mi_Id = 0 Then
      lo_Dt.Rows.Add(lo_Ro)
    End If
    lo_Da.Update(lo_Dt)

    If mi_Id = 0 Then
      ' The identity is read right after Update on the same connection, before any child insert
      ' runs.
      lo_Cmd.CommandText = "SELECT @@IDENTITY AS IdNew FROM aPaJb"
      mi_Id = lo_Cmd.ExecuteScalar
    End If

    For Each lo_Cmp In Me.JbCmpAL
      lo_Cmp.IdPaJb = mi_Id
      lo_Cmp.Save()
    Next

  End Sub

  Public Property Id() As Integer
    Get
      Id = mi_Id
    End Get
    Set(ByVal Value As Integer)
      mi_Id = Value
    End Set
  End Property

  Public Property IdPa() As Integer
    Get
      IdPa = mi_IdPa
    End Get
    Set(ByVal Value As Integer)
      mi_IdPa = Value
    End Set
  End Property

  Public Property IdJ1() As Integer
    Get
      IdJ1 = mi_IdJ1
    End Get
    Set(ByVal Value As Integer)
      mi_IdJ1 = Value
    End Set
  End Property

  Public Property IdJ2() As Integer
    Get
      IdJ2 = mi_IdJ2
    End Get
    Set(ByVal Value As Integer)
      mi_IdJ2 = Value
    End Set
  End Property

  Public Property IdJ3() As Integer
    Get
      IdJ3 = mi_IdJ3
    End Get
    Set(ByVal Value As Integer)
      mi_IdJ3 = Value
    End Set
  End Property

  ''' <summary>
  ''' The setter replaces the whole list, and Calculate and Save work on whatever list is set.
  ''' </summary>
  Public Property JbCmpAL() As ArrayList
    Get
      JbCmpAL = mo_JbCmpAL
    End Get
    Set(ByVal Value As ArrayList)
      mo_JbCmpAL = Value
    End Set
  End Property

  Public Property Index() As Integer
    Get
      Index = mi_Index
    End Get
    Set(ByVal Value As Integer)
      mi_Index = Value
    End Set
  End Property

  Public Property J1Title() As String
    Get
      J1Title = ms_J1Title
    End Get
    Set(ByVal Value As String)
      ms_J1Title = Value
    End Set
  End Property

  Public Property J2Title() As String
    Get
      J2Title = ms_J2Title
    End Get
    Set(ByVal Value As String)
      ms_J2Title = Value
    End Set
  End Property

  Public Property J3Title() As String
    Get
      J3Title = ms_J3Title
    End Get
    Set(ByVal Value As String)
      ms_J3Title = Value
    End Set
  End Property

  ''' <summary>
  ''' Holds the result of the last Calculate call and is not read from the database.
  ''' </summary>
  Public ReadOnly Property TotalAmount() As Decimal
    Get
      TotalAmount = mc_TotalAmount
    End Get
  End Property

  Public ReadOnly Property TotalHours() As Decimal
    Get
      TotalHours = mc_TotalHours
    End Get
  End Property

End Class
