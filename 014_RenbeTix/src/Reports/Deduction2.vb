Imports RenbeTix.Support
Imports System.Data.OleDb

Namespace Reports
''' <summary>
''' One paycheck deduction. It can be built from an employee setup (aEmDed), a stored paycheck entry
''' (aPyDed), a company deduction (aCoDed), or as an empty record. Save writes it to aPyDed.
''' </summary>
Friend Class Deduction2

  '  Class module: clsPyDD
  '
  '  Description:  Handles employee deductions data.


  '  Class Interface:

  '          Properties:
  '
  '              CalcFlag
  '              Id
  '              IdPy
  '              IdCoDed
  '              Calculation
  '              Rate
  '              Basis
  '              Pot
  '              Wagebase
  '              Amount
  '              MaritalStatus
  '              ExemptionsA
  '              ExemptionsB
  '              Switches
  '              Round
  '              Withhold
  '              Flags
  '              Title
  '              Abbreviation
  '              Anchor
  '              ListPosition
  '              IdHook
  '              IsPaired
  '              TaxState

  Dim mo_CalcFlag As Boolean = False
  Dim mo_Id As Integer
  Dim mo_IdPy As Integer
  Dim mo_IdCoDed As Integer
  Dim mo_Calculation As Integer
  Dim mo_Pot As Decimal
  Dim mo_Rate As Decimal
  Dim mo_Basis As Decimal
  Dim mo_Wagebase As Decimal
  Dim mo_Amount As Decimal
  Dim mo_MaritalStatus As Integer
  Dim mo_ExemptionsA As Integer
  Dim mo_ExemptionsB As Integer
  Dim mo_Switches As String
  Dim mo_Round As Boolean
  Dim mo_Withhold As Boolean
  Dim mo_Flags As String
  Dim mo_Title As String
  Dim mo_Abbreviation As String
  Dim mo_Anchor As cEnum.DedAnchor
  Dim mo_ListPosition As Integer
  Dim mo_IdHook As Integer
  Dim mo_IsPaired As Boolean
  Dim mo_Payer As cEnum.DedPayer
  Dim mo_TaxDed As cEnum.TaxDeductionKind
  Dim mo_TaxState As String
  Dim mo_ReportCode As cEnum.ReportCode

  Dim mo_ArrayIndex As Integer

  '  Create from aEmDed table entry
  Public Sub New(ByVal ai_IdEmDed As Integer,
                 ByVal ai_Quarter As Integer)

    Dim x_Cmd As New System.Data.OleDb.OleDbCommand
    x_Cmd.Connection = AppState.Company.Connection
    ' The WHERE on aEmDed.Id keeps only rows where the employee entry exists. Each result pairs
    ' that entry with its aCoDed definition.
    x_Cmd.CommandText = "SELECT Title, Abbreviation, Anchor, ListPosition, IdHook, IsPaired, Payer, TaxDed, Wagebase, ReportCode, TaxState, IsLocalTax, Rate0, Rate1, Rate2, Rate3, aEmDed.IdEm, aEmDed.IdCoDed, aEmDed.Calculation, aEmDed.Rate, aEmDed.Basis, aEmDed.MaritalStatus, aEmDed.ExemptionsA, aEmDed.ExemptionsB, aEmDed.Flags, aEmDed.UseCutoff, aEmDed.Cutoff FROM aCoDed LEFT JOIN aEmDed ON aCoDed.Id = aEmDed.IdCoDed WHERE (aEmDed.Id = " & ai_IdEmDed & ")"
    Dim x_DataReader As System.Data.OleDb.OleDbDataReader = x_Cmd.ExecuteReader()
    Dim l_IdEm As Integer
    Dim x_IsLocalTax As Boolean
    Try
      ' The result of Read is not checked. With no matching row, the Item reads below throw.
      x_DataReader.Read()

      ' IdEm is kept for the switches lookup, which runs after the reader is closed.
      l_IdEm = x_DataReader.Item("IdEm")

      mo_Id = 0
      mo_IdPy = 0
      mo_IdCoDed = x_DataReader.Item("IdCoDed")
      mo_Calculation = x_DataReader.Item("Calculation")
      ' Basis and Formula copy the basis into Amount. Points, Seasonal and Level take the company
      ' rate for the quarter. The taxable kinds take the employee's own rate. In every other case
      ' Rate stays 0.
      Select Case mo_Calculation
        Case cEnum.DedCalculation.Basis, cEnum.DedCalculation.Formula
          mo_Amount = x_DataReader.Item("Basis")
        Case cEnum.DedCalculation.Points, cEnum.DedCalculation.Seasonal,
             cEnum.DedCalculation.Level
          ' For example, ai_Quarter = 2 reads Rate2. A value outside 0 to 3 leaves Rate at 0.
          Select Case ai_Quarter
            Case 0 : mo_Rate = x_DataReader.Item("Rate0")
            Case 1 : mo_Rate = x_DataReader.Item("Rate1")
            Case 2 : mo_Rate = x_DataReader.Item("Rate2")
            Case 3 : mo_Rate = x_DataReader.Item("Rate3")
          End Select
          mo_Amount = 0

        Case cEnum.DedCalculation.Taxable,
             cEnum.DedCalculation.TaxableC,
             cEnum.DedCalculation.TaxableN,
             cEnum.DedCalculation.NYMCTMT,
             cEnum.DedCalculation.WCIFWB,
             cEnum.DedCalculation.Misc
          mo_Rate = x_DataReader.Item("Rate")
          mo_Amount = 0
        Case Else
          mo_Amount = 0
      End Select
      mo_Pot = 0
      mo_Basis = x_DataReader.Item("Basis")

      mo_MaritalStatus = x_DataReader.Item("MaritalStatus")
      mo_ExemptionsA = x_DataReader.Item("ExemptionsA")
      mo_ExemptionsB = x_DataReader.Item("ExemptionsB")
      ' Bits 1 and 2 of this string are set below from the rounding and withholding decisions.
      mo_Switches = "0"
      mo_Flags = x_DataReader.Item("Flags")

      mo_Title = x_DataReader.Item("Title")
      mo_Abbreviation = x_DataReader.Item("Abbreviation")
      mo_Anchor = x_DataReader.Item("Anchor")
      mo_ListPosition = x_DataReader.Item("ListPosition")
      mo_IdHook = x_DataReader.Item("IdHook")
      mo_IsPaired = x_DataReader.Item("IsPaired")
      mo_Payer = x_DataReader.Item("Payer")
      mo_TaxDed = x_DataReader.Item("TaxDed")
      mo_TaxState = x_DataReader.Item("TaxState")
      mo_ReportCode = x_DataReader.Item("ReportCode")

      x_IsLocalTax = x_DataReader.Item("IsLocalTax")

      ' When UseCutoff is on, the employee's cutoff replaces the company wagebase.
      Dim x_Cutoff As Boolean = x_DataReader.Item("UseCutoff")
      If x_Cutoff Then
        mo_Wagebase = x_DataReader.Item("Cutoff")
      Else
        mo_Wagebase = x_DataReader.Item("Wagebase")
      End If

    Finally
      ' Closed here because the same command and connection run the scalar queries below.
      x_DataReader.Close()
    End Try

    '  Default rounding...
    Dim x_Round As String
    ' The bracket kinds round by the federal setting. StateMRA rounds by the aCoState row for
    ' TaxState. Taxable follows its anchor. All other kinds do not round.
    Select Case mo_Calculation
      Case cEnum.DedCalculation.BracketU,
           cEnum.DedCalculation.Bracket,
           cEnum.DedCalculation.BracketCT,
           cEnum.DedCalculation.BracketPA
        x_Round = AppState.Company.GetSetting("Federal", "Round", "0")
        ' A blank setting becomes "0" because converting an empty string to Boolean throws. "0"
        ' converts to False.
        If x_Round = "" Then x_Round = "0"
        mo_Round = x_Round
      Case cEnum.DedCalculation.StateMRA
        x_Cmd.CommandText = "SELECT Round FROM " &
                            "aCoState WHERE Abbreviation = ?"
        ' OleDb binds "?" placeholders by position, not by parameter name.
        x_Cmd.Parameters.AddWithValue("@Abbreviation", mo_TaxState)
        ' If no aCoState row matches, ExecuteScalar returns Nothing, which converts to False.
        mo_Round = x_Cmd.ExecuteScalar()
        ' Cleared so the command can be reused for the switches query without a leftover
        ' parameter.
        x_Cmd.Parameters.Clear()
      Case cEnum.DedCalculation.Taxable
        Select Case mo_Anchor
          Case cEnum.DedAnchor.Federal
            x_Round = AppState.Company.GetSetting("Federal", "Round", "0")
            If x_Round = "" Then x_Round = "0"
            mo_Round = x_Round
          Case cEnum.DedAnchor.State
            x_Cmd.CommandText = "SELECT Round FROM " &
                                "aCoState WHERE Abbreviation = ?"
            x_Cmd.Parameters.AddWithValue("@Abbreviation", mo_TaxState)
            mo_Round = x_Cmd.ExecuteScalar()
            x_Cmd.Parameters.Clear()
          Case Else
            mo_Round = False
        End Select
      Case Else
        mo_Round = False
    End Select
    If mo_Round Then
      mo_Switches = cGen.BitSet(mo_Switches, 1)
    Else
      mo_Switches = cGen.BitReset(mo_Switches, 1)
    End If

    'withhold
    '' get switches
    x_Cmd.CommandText = "SELECT Switches FROM aEm WHERE Id = " & l_IdEm
    ' The employee's switches decide withholding. Bit 0 applies to BracketU, bit 1 to StateMRA and
    ' bit 2 to local taxes. Any other deduction always withholds.
    Dim xSw As String = CType(x_Cmd.ExecuteScalar(), String)
    '' determine withhold
    Select Case mo_Calculation
      Case cEnum.DedCalculation.BracketU
        mo_Withhold = cGen.BitCheck(xSw, 0)
      Case cEnum.DedCalculation.StateMRA
        mo_Withhold = cGen.BitCheck(xSw, 1)
      Case Else
        If x_IsLocalTax Then
          mo_Withhold = cGen.BitCheck(xSw, 2)
        Else
          mo_Withhold = True
        End If
    End Select
    '' set switch 2
    If mo_Withhold Then
      mo_Switches = cGen.BitSet(mo_Switches, 2)
    Else
      mo_Switches = cGen.BitReset(mo_Switches, 2)
    End If
  End Sub

  '  Create from aPyDed table entry.
  Public Sub New(ByVal ai_Id As Integer)


    Dim x_Cmd As New System.Data.OleDb.OleDbCommand
    x_Cmd.Connection = AppState.Company.Connection
    x_Cmd.CommandText = "SELECT Title, Abbreviation, Anchor, ListPosition, IdHook, IsPaired, Payer, TaxDed, ReportCode, TaxState, aPyDed.Id, aPyDed.IdPy, aPyDed.IdCoDed, aPyDed.Calculation, aPyDed.Pot, aPyDed.Rate, aPyDed.Amount, aPyDed.Basis, aPyDed.Wagebase, aPyDed.MaritalStatus, aPyDed.ExemptionsA, aPyDed.ExemptionsB, aPyDed.Switches, aPyDed.Flags FROM aCoDed LEFT JOIN aPyDed ON aCoDed.Id = aPyDed.IdCoDed WHERE aPyDed.Id = " & ai_Id & " ORDER BY ListPosition"
    Dim x_DataReader As System.Data.OleDb.OleDbDataReader = x_Cmd.ExecuteReader()
    Try
      x_DataReader.Read()

      mo_Id = x_DataReader.Item("Id")
      mo_IdPy = x_DataReader.Item("IdPy")
      mo_IdCoDed = x_DataReader.Item("IdCoDed")
      mo_Calculation = x_DataReader.Item("Calculation")
      mo_Pot = x_DataReader.Item("Pot")
      mo_Rate = x_DataReader.Item("Rate")
      mo_Basis = x_DataReader.Item("Basis")
      mo_Amount = x_DataReader.Item("Amount")

      mo_MaritalStatus = x_DataReader.Item("MaritalStatus")
      mo_ExemptionsA = x_DataReader.Item("ExemptionsA")
      mo_ExemptionsB = x_DataReader.Item("ExemptionsB")
      mo_Switches = x_DataReader.Item("Switches")
      mo_Flags = x_DataReader.Item("Flags")

      mo_Payer = x_DataReader.Item("Payer")
      mo_TaxDed = x_DataReader.Item("TaxDed")
      mo_TaxState = x_DataReader.Item("TaxState")
      mo_ReportCode = x_DataReader.Item("ReportCode")
      mo_Title = x_DataReader.Item("Title")
      mo_Abbreviation = x_DataReader.Item("Abbreviation")
      mo_Anchor = x_DataReader.Item("Anchor")
      mo_ListPosition = x_DataReader.Item("ListPosition")
      mo_IdHook = x_DataReader.Item("IdHook")
      mo_IsPaired = x_DataReader.Item("IsPaired")
      mo_Wagebase = x_DataReader.Item("Wagebase")

    Finally
      x_DataReader.Close()
    End Try
    ' For a stored entry, Round and Withhold come from the saved switches and are not recalculated
    ' from current settings.
    mo_Round = cGen.BitCheck(mo_Switches, 1)
    mo_Withhold = cGen.BitCheck(mo_Switches, 2)
  End Sub

  '  Create new aPyDed table entry from aCoDed table entry.
  Public Sub New(ByVal ai_IdCoDed As Integer,
                 ByVal ai_IdPy As Integer,
                 ByVal ai_Quarter As Integer)

    Dim x_Cmd As New System.Data.OleDb.OleDbCommand
    x_Cmd.Connection = AppState.Company.Connection
    x_Cmd.CommandText = "SELECT * FROM aCoDed WHERE Id = " & ai_IdCoDed
    Dim x_DataReader As System.Data.OleDb.OleDbDataReader = x_Cmd.ExecuteReader()
    Try
      x_DataReader.Read()

      mo_Id = 0
      mo_IdPy = ai_IdPy
      mo_IdCoDed = x_DataReader.Item("Id")
      mo_Calculation = x_DataReader.Item("Calculation")
      mo_Pot = 0
      Select Case mo_Calculation
        Case cEnum.DedCalculation.Basis, cEnum.DedCalculation.Formula
          mo_Amount = x_DataReader.Item("Basis")

        Case cEnum.DedCalculation.Points, cEnum.DedCalculation.Seasonal, cEnum.DedCalculation.Level
          Select Case ai_Quarter
            Case 0 : mo_Rate = x_DataReader.Item("Rate0")
            Case 1 : mo_Rate = x_DataReader.Item("Rate1")
            Case 2 : mo_Rate = x_DataReader.Item("Rate2")
            Case 3 : mo_Rate = x_DataReader.Item("Rate3")
          End Select
          mo_Amount = 0

        Case cEnum.DedCalculation.TaxableC, cEnum.DedCalculation.Taxable,
             cEnum.DedCalculation.TaxableN
          ' The taxable kinds always use Rate1 here, whatever the quarter.
          mo_Rate = x_DataReader.Item("Rate1")
          mo_Amount = 0

        Case Else
          mo_Amount = 0
      End Select

      mo_MaritalStatus = 0
      mo_ExemptionsA = 1
      mo_ExemptionsB = 0
      ' Round and Withhold are read from these default switches below, not from federal, state or
      ' employee settings. Basis is never set here, so it stays 0.
      mo_Switches = "4"

      'get flags
      mo_Flags = x_DataReader.Item("Flags")

      mo_Payer = x_DataReader.Item("Payer")
      mo_TaxDed = x_DataReader.Item("TaxDed")
      mo_TaxState = x_DataReader.Item("TaxState")
      mo_ReportCode = x_DataReader.Item("ReportCode")
      mo_Title = x_DataReader.Item("Title")
      mo_Abbreviation = x_DataReader.Item("Abbreviation")
      mo_Anchor = x_DataReader.Item("Anchor")
      mo_ListPosition = x_DataReader.Item("ListPosition")
      mo_IdHook = x_DataReader.Item("IdHook")
      mo_IsPaired = x_DataReader.Item("IsPaired")
      mo_Wagebase = x_DataReader.Item("Wagebase")

    Finally
      x_DataReader.Close()
    End Try
    mo_Round = cGen.BitCheck(mo_Switches, 1)
    mo_Withhold = cGen.BitCheck(mo_Switches, 2)
  End Sub

  '  Create a record for a new pay history deduction.
  Public Sub New()


    ' Initialize public data.
    mo_Id = 0
    ' Id 0 makes Save insert a new row. Payer and Anchor are assigned False, which gives the enum
    ' value 0.
    mo_IdPy = 0
    mo_IdCoDed = 0
    mo_Calculation = 0
    mo_Pot = 0
    mo_Rate = 0
    mo_Amount = 0
    mo_MaritalStatus = 0
    mo_ExemptionsA = 0
    mo_ExemptionsB = 0
    mo_Switches = "4"
    mo_Flags = ""

    mo_Payer = False
    mo_TaxDed = 0
    mo_TaxState = ""
    mo_ReportCode = 0
    mo_Title = ""
    mo_Abbreviation = ""
    mo_Anchor = False
    mo_ListPosition = 0
    mo_IdHook = 0
    mo_IsPaired = False
    mo_Wagebase = 0
  End Sub


  Public Sub Save()


    ' Any exception in the save, including the insert or the id lookup, is passed on to the
    ' caller, as the other lines' saves do, so a line that was not stored is not taken as saved.
    Try

      '  Quick access to table.
      Dim x_Cmd As New System.Data.OleDb.OleDbCommand
      x_Cmd.Connection = AppState.Company.Connection
      x_Cmd.CommandText = "SELECT TOP 1 * FROM aPyDed WHERE Id =" & mo_Id

      '  Adapter for update.
      Dim x_Adp As New System.Data.OleDb.OleDbDataAdapter
      x_Adp.SelectCommand = x_Cmd

      '  Builder for update.
      Dim x_Bld As New System.Data.OleDb.OleDbCommandBuilder(x_Adp)

      '  Data table.
      Dim x_Table As New System.Data.DataTable

      '  Fill from adapter.
      '  Note: OleDbCommandBuilder must be defined.
      x_Adp.Fill(x_Table)

      '  Data row for update.
      Dim x_Row As System.Data.DataRow

      '  Work with single record.
      'If new.
      If mo_Id = 0 Then x_Row = x_Table.NewRow() Else x_Row = x_Table.Rows(0)
      ' Only the paycheck columns are written. Title, Abbreviation, Anchor and the other aCoDed
      ' values are never saved from here.
      x_Row("IdPy") = mo_IdPy
      x_Row("IdCoDed") = mo_IdCoDed
      x_Row("Flags") = mo_Flags
      x_Row("Calculation") = mo_Calculation

      x_Row("Pot") = mo_Pot
      x_Row("Wagebase") = mo_Wagebase
      x_Row("Rate") = mo_Rate
      x_Row("Basis") = mo_Basis
      x_Row("Amount") = mo_Amount

      x_Row("MaritalStatus") = mo_MaritalStatus
      x_Row("ExemptionsA") = mo_ExemptionsA
      x_Row("ExemptionsB") = mo_ExemptionsB
      ' Round and Withhold are not columns. Changing them has no effect in storage unless Switches
      ' is changed to match.
      x_Row("Switches") = mo_Switches

      ' Only a new row is added, which makes Update issue an INSERT. Otherwise it issues an
      ' UPDATE.
      If mo_Id = 0 Then x_Table.Rows.Add(x_Row)

      '  Update from data table.
      x_Adp.Update(x_Table)

      '  Get new Id from db.
      '  If new...
      If mo_Id = 0 Then
        ' Read on the same connection right after the insert. ExecuteScalar uses only the first
        ' row.
        x_Cmd.CommandText = "SELECT @@IDENTITY AS IdNew FROM aPyDed"
        ' Storing the id makes later saves update this row instead of inserting another.
        mo_Id = x_Cmd.ExecuteScalar()
      End If


    Catch ex As Exception
      Throw
    End Try

  End Sub

  ''' <summary>
  ''' CalcFlag is never saved and starts False in every constructor.
  ''' </summary>
  Public Property CalcFlag() As Boolean
    Get
      '  Enter code to return the value of the CalcFlag property.
      CalcFlag = mo_CalcFlag
    End Get
    Set(ByVal Value As Boolean)
      '  Enter code to assign Value to the CalcFlag property.
      mo_CalcFlag = Value
    End Set
  End Property

  Public Property Id() As Integer
    Get
      '  Enter code to return the value of the Id property.
      Id = mo_Id
    End Get
    Set(ByVal Value As Integer)
      '  Enter code to assign Value to the Id property.
      mo_Id = Value
    End Set
  End Property

  Public Property IdPy() As Integer
    Get
      '  Enter code to return the value of the IdPy property.
      IdPy = mo_IdPy
    End Get
    Set(ByVal Value As Integer)
      '  Enter code to assign Value to the IdPy property.
      mo_IdPy = Value
    End Set
  End Property

  Public Property IdCoDed() As Integer
    Get
      '  Enter code to return the value of the IdCoDed property.
      IdCoDed = mo_IdCoDed
    End Get
    Set(ByVal Value As Integer)
      '  Enter code to assign Value to the IdCoDed property.
      mo_IdCoDed = Value
    End Set
  End Property

  Public Property Calculation() As Integer
    Get
      '  Enter code to return the value of the Calculation property.
      Calculation = mo_Calculation
    End Get
    Set(ByVal Value As Integer)
      '  Enter code to assign Value to the Calculation property.
      mo_Calculation = Value
    End Set
  End Property

  Public Property Rate() As Decimal
    Get
      '  Enter code to return the value of the Rate property.
      Rate = mo_Rate
    End Get
    Set(ByVal Value As Decimal)
      '  Enter code to assign Value to the Rate property.
      mo_Rate = Value
    End Set
  End Property

  Public Property Basis() As Decimal
    Get
      '  Enter code to return the value of the Basis property.
      Basis = mo_Basis
    End Get
    Set(ByVal Value As Decimal)
      '  Enter code to assign Value to the Basis property.
      mo_Basis = Value
    End Set
  End Property

  Public Property Pot() As Decimal
    Get
      '  Enter code to return the value of the Pot property.
      Pot = mo_Pot
    End Get
    Set(ByVal Value As Decimal)
      '  Enter code to assign Value to the Pot property.
      mo_Pot = Value
    End Set
  End Property


  Public Property Wagebase() As Decimal
    Get
      '  Enter code to return the value of the Wagebase property.
      Wagebase = mo_Wagebase
    End Get
    Set(ByVal Value As Decimal)
      '  Enter code to assign Value to the Wagebase property.
      mo_Wagebase = Value
    End Set
  End Property

  Public Property Amount() As Decimal
    Get
      '  Enter code to return the value of the Amount property.
      Amount = mo_Amount
    End Get
    Set(ByVal Value As Decimal)
      '  Enter code to assign Value to the Amount property.
      mo_Amount = Value
    End Set
  End Property


  Public Property MaritalStatus() As Integer
    Get
      '  Enter code to return the value of the MaritalStatus property.
      MaritalStatus = mo_MaritalStatus
    End Get
    Set(ByVal Value As Integer)
      '  Enter code to assign Value to the MaritalStatus property.
      mo_MaritalStatus = Value
    End Set
  End Property

  Public Property ExemptionsA() As Integer
    Get
      '  Enter code to return the value of the ExemptionsA property.
      ExemptionsA = mo_ExemptionsA
    End Get
    Set(ByVal Value As Integer)
      '  Enter code to assign Value to the ExemptionsA property.
      mo_ExemptionsA = Value
    End Set
  End Property

  Public Property ExemptionsB() As Integer
    Get
      '  Enter code to return the value of the ExemptionsB property.
      ExemptionsB = mo_ExemptionsB
    End Get
    Set(ByVal Value As Integer)
      '  Enter code to assign Value to the ExemptionsB property.
      mo_ExemptionsB = Value
    End Set
  End Property

  Public Property Switches() As String
    Get
      '  Enter code to return the value of the Switches property.
      Switches = mo_Switches
    End Get
    Set(ByVal Value As String)
      '  Enter code to assign Value to the Switches property.
      mo_Switches = Value
    End Set
  End Property

  Public Property Round() As Boolean
    Get
      '  Enter code to return the value of the Round property.
      Round = mo_Round
    End Get
    Set(ByVal Value As Boolean)
      '  Enter code to assign Value to the Round property.
      mo_Round = Value
    End Set
  End Property

  Public Property Withhold() As Boolean
    Get
      '  Enter code to return the value of the Withhold property.
      Withhold = mo_Withhold
    End Get
    Set(ByVal Value As Boolean)
      '  Enter code to assign Value to the Withhold property.
      mo_Withhold = Value
    End Set
  End Property

  Public Property Flags() As String
    Get
      '  Enter code to return the value of the Flags property.
      Flags = mo_Flags
    End Get
    Set(ByVal Value As String)
      '  Enter code to assign Value to the Flags property.
      mo_Flags = Value
    End Set
  End Property

  ''' <summary>
  ''' The read-only values come only from aCoDed when the entry is built. The empty constructor
  ''' leaves them blank or 0.
  ''' </summary>
  Public ReadOnly Property Title() As String
    Get
      '  Enter code to return the value of the Title property.
      Title = mo_Title
    End Get
  End Property

  Public ReadOnly Property Abbreviation() As String
    Get
      '  Enter code to return the value of the Abbreviation property.
      Abbreviation = mo_Abbreviation
    End Get
  End Property

  Public Property TaxState() As String
    Get
      '  Enter code to return the value of the TaxState property.
      TaxState = mo_TaxState
    End Get
    Set(ByVal Value As String)
      '  Enter code to assign Value to the TaxState property.
      mo_TaxState = Value
    End Set
  End Property

  Public ReadOnly Property Anchor() As cEnum.DedAnchor
    Get
      '  Enter code to return the value of the Anchor property.
      Anchor = mo_Anchor
    End Get
  End Property

  Public ReadOnly Property ListPosition() As Integer
    Get
      '  Enter code to return the value of the ListPosition property.
      ListPosition = mo_ListPosition
    End Get
  End Property

  Public ReadOnly Property IdHook() As Integer
    Get
      '  Enter code to return the value of the IdHook property.
      IdHook = mo_IdHook
    End Get
  End Property

  Public ReadOnly Property IsPaired() As Boolean
    Get
      '  Enter code to return the value of the IsPaired property.
      IsPaired = mo_IsPaired
    End Get
  End Property

  Public ReadOnly Property Payer() As cEnum.DedPayer
    Get
      '  Enter code to return the value of the Payer property.
      Payer = mo_Payer
    End Get
  End Property

  Public ReadOnly Property TaxDed() As cEnum.TaxDeductionKind
    Get
      '  Enter code to return the value of the TaxDed property.
      TaxDed = mo_TaxDed
    End Get
  End Property

  Public ReadOnly Property ReportCode() As cEnum.ReportCode
    Get
      '  Enter code to return the value of the ReportCode property.
      ReportCode = mo_ReportCode
    End Get
  End Property

  ''' <summary>
  ''' Index is never written by Save; it exists only in memory.
  ''' </summary>
  Public Property Index() As Integer
    Get
      '  Enter code to return the value of the Index property.
      Index = mo_ArrayIndex
    End Get
    Set(ByVal Value As Integer)

      '  Enter code to assign Value to the Index property.
      mo_ArrayIndex = Value

    End Set
  End Property

End Class
End Namespace
