' Holds one payroll deduction line for a pay record and writes it to aPyDed through Save. The
' object is loaded in one of three ways or built blank. The employee-deduction constructor reads
' company and employee settings, picks a rate by calculation code and quarter, and derives the
' Round and Withhold bits of the Switches string from company, state and employee settings. The id
' constructor reloads a stored aPyDed row and reads Round and Withhold back from its Switches.
' Save inserts when Id is 0 and then stores the new identity in Id, so a second Save on the same
' object updates that row instead of inserting again.
Imports PrivaDex.RenbeTix.Support

''' <summary>
''' Fields mirror aPyDed columns plus company-deduction attributes (Title, Abbreviation, Anchor,
''' ListPosition, IdHook, IsPaired, Payer, TaxDed, ReportCode), and Save writes none of those
''' attributes back.
''' </summary>
Friend Class clsPyDed

  ''' <summary>
  ''' Only CalcFlag reads or sets this; no constructor or Save touches it, so it starts False on
  ''' every instance and is never persisted.
  ''' </summary>
  Private mb_CalcFlag As Boolean = False
  ''' <summary>
  ''' Constructors keep mb_Round and mb_Withhold in step with the matching bits of ms_Switches.
  ''' </summary>
  Private mb_Round As Boolean
  Private mb_Withhold As Boolean
  ''' <summary>
  ''' Never loaded or saved; it is only reachable through Index.
  ''' </summary>
  Private mi_Index As Integer
  Private mi_Id As Integer
  Private mi_IdPy As Integer
  Private mi_IdCoDed As Integer
  Private mi_Calculation As Integer
  Private mc_Rate As Decimal
  Private mc_Basis As Decimal
  Private mc_Pot As Decimal
  Private mc_Wagebase As Decimal
  Private mc_Amount As Decimal
  Private mi_MaritalStatus As Integer
  Private mi_ExemptionsA As Integer
  Private mi_ExemptionsB As Integer
  ''' <summary>
  ''' Bit string handled through cGen.BitSet, BitReset and BitCheck, and saved as is.
  ''' </summary>
  Private ms_Switches As String
  Private ms_Flags As String
  Private ms_Title As String
  Private ms_Abbreviation As String
  Private me_Anchor As cEnum.DedAnchor
  Private mi_ListPosition As Integer
  Private mi_IdHook As Integer
  Private mb_IsPaired As Boolean
  Private me_Payer As cEnum.DedPayer
  Private me_TaxDed As cEnum.TaxDed
  Private ms_TaxState As String
  Private me_ReportCode As cEnum.ReportCode

  ''' <summary>
  ''' Builds an unsaved deduction (Id 0, IdPy 0) from an aEmDed row joined to its company deduction,
  ''' and needs go_Company.Connection to be open.
  ''' </summary>
  Public Sub New(ByVal ai_IdEmDed As Integer, ByVal ai_Quarter As Integer)
    Dim lo_Command As New OleDb.OleDbCommand
    Dim lo_Reader As OleDb.OleDbDataReader
    Dim ls_Calc As String
    Dim li_IdEm As Integer
    Dim lb_IsLocalTax As Boolean

    lo_Command.Connection = go_Company.Connection
    ' Filtering on aEmDed.Id keeps only company deductions that have this employee row; if none
    ' match, Read returns False and the first field access throws, while Finally still closes the
    ' reader.
    lo_Command.CommandText = "SELECT Title, Abbreviation, Anchor, ListPosition, IdHook, IsPaired, Payer, TaxDed, Wagebase, ReportCode, TaxState, IsLocalTax, " & _
                                    "Rate0, Rate1, Rate2, Rate3, aEmDed.IdEm, aEmDed.IdCoDed, aEmDed.Calculation, aEmDed.Rate, aEmDed.Basis, aEmDed.MaritalStatus, aEmDed.ExemptionsA, aEmDed.ExemptionsB, aEmDed.Flags, aEmDed.UseCutoff, aEmDed.Cutoff " & _
                             "FROM aCoDed LEFT JOIN aEmDed ON aCoDed.Id = aEmDed.IdCoDed " & _
                             "WHERE (aEmDed.Id = " & ai_IdEmDed & ")"
    lo_Reader = lo_Command.ExecuteReader
    Try
      lo_Reader.Read()

      li_IdEm = CInt(lo_Reader("IdEm"))
      mi_Id = 0
      mi_IdPy = 0
      mi_IdCoDed = CInt(lo_Reader("IdCoDed"))
      mi_Calculation = CInt(lo_Reader("Calculation"))

      ' The calculation code decides what lands in Rate and Amount. Codes 5 and 6 copy Basis into
      ' Amount as a fixed amount. Codes 4, 9 and 15 take the quarter's company rate, and 3, 8, 16,
      ' 17, 100 and 101 take the employee's own Rate. Every other code leaves Rate at 0. For
      ' example, code 9 with ai_Quarter 2 sets Rate from Rate2 and Amount to 0.
      Select Case mi_Calculation
        Case 6, 5
          mc_Amount = CDec(lo_Reader("Basis"))

        Case 15, 4, 9
          ' A quarter outside 0 to 3 matches no case and leaves mc_Rate at 0.
          Select Case ai_Quarter
            Case 0
              mc_Rate = CDec(lo_Reader("Rate0"))
            Case 1
              mc_Rate = CDec(lo_Reader("Rate1"))
            Case 2
              mc_Rate = CDec(lo_Reader("Rate2"))
            Case 3
              mc_Rate = CDec(lo_Reader("Rate3"))
          End Select
          mc_Amount = 0

        Case 3, 17, 16, 8, 100, 101
          mc_Rate = CDec(lo_Reader("Rate"))
          mc_Amount = 0

        Case Else
          mc_Amount = 0
      End Select
      ' A new line always starts with Pot 0; only the stored-row constructor loads a non-zero Pot.
      mc_Pot = 0

      mc_Basis = CDec(lo_Reader("Basis"))
      mi_MaritalStatus = CInt(lo_Reader("MaritalStatus"))
      mi_ExemptionsA = CInt(lo_Reader("ExemptionsA"))
      mi_ExemptionsB = CInt(lo_Reader("ExemptionsB"))
      ' Switches start from "0"; only the Round and Withhold bits are set or cleared below.
      ms_Switches = "0"
      ms_Flags = CStr(lo_Reader("Flags"))

      ms_Title = CStr(lo_Reader("Title"))
      ms_Abbreviation = CStr(lo_Reader("Abbreviation"))
      me_Anchor = CInt(lo_Reader("Anchor"))
      mi_ListPosition = CInt(lo_Reader("ListPosition"))
      mi_IdHook = CInt(lo_Reader("IdHook"))
      mb_IsPaired = CBool(lo_Reader("IsPaired"))
      me_Payer = CInt(lo_Reader("Payer"))
      me_TaxDed = CInt(lo_Reader("TaxDed"))
      ms_TaxState = CStr(lo_Reader("TaxState"))
      me_ReportCode = CInt(lo_Reader("ReportCode"))

      lb_IsLocalTax = CBool(lo_Reader("IsLocalTax"))

      ' When UseCutoff is true, the employee's Cutoff replaces the company Wagebase; for example,
      ' a Cutoff of 5000 wins over any aCoDed Wagebase.
      If CBool(lo_Reader("UseCutoff")) Then
        mc_Wagebase = CDec(lo_Reader("Cutoff"))
      Else
        mc_Wagebase = CDec(lo_Reader("Wagebase"))
      End If

    Finally
      lo_Reader.Close()
    End Try
    ' This runs after the reader is closed because the same command and connection are reused for
    ' more queries. Codes 1, 10, 11 and 12 follow the company's Federal/Round setting, and code 2
    ' follows the aCoState row for TaxState. Code 3 follows federal or state depending on Anchor,
    ' and all other codes never round.
    Select Case mi_Calculation
      Case 1, 10, 11, 12
        ls_Calc = go_Company.GetSetting("Federal", "Round", "0")
        ' An empty setting becomes "0" because CBool fails on an empty string; CBool("0") is
        ' False.
        If ls_Calc = "" Then ls_Calc = "0"
        mb_Round = CBool(ls_Calc)

      Case 2
        lo_Command.CommandText = "SELECT Round FROM aCoState WHERE Abbreviation = ?"
        lo_Command.Parameters.AddWithValue("@Abbreviation", ms_TaxState)
        ' When no aCoState row matches, ExecuteScalar returns Nothing, and CBool(Nothing) is
        ' False.
        mb_Round = CBool(lo_Command.ExecuteScalar())
        ' The parameters are cleared so later queries on the reused command run without a leftover
        ' parameter.
        lo_Command.Parameters.Clear()

      Case 3
        Select Case me_Anchor
          Case cEnum.DedAnchor.FedFixed
            ls_Calc = go_Company.GetSetting("Federal", "Round", "0")
            If ls_Calc = "" Then ls_Calc = "0"
            mb_Round = CBool(ls_Calc)

          Case cEnum.DedAnchor.StateFixed
            lo_Command.CommandText = "SELECT Round FROM aCoState WHERE Abbreviation = ?"
            lo_Command.Parameters.AddWithValue("@Abbreviation", ms_TaxState)
            mb_Round = CBool(lo_Command.ExecuteScalar())
            lo_Command.Parameters.Clear()

          Case Else
            mb_Round = False
        End Select

      Case Else
        mb_Round = False
    End Select

    ' The decision is copied into the Round bit because Save persists Switches, not mb_Round, and
    ' the id constructor reads this bit back.
    If mb_Round Then
      ms_Switches = cGen.BitSet(ms_Switches, cEnum.DedSwitch.Round)
    Else
      ms_Switches = cGen.BitReset(ms_Switches, cEnum.DedSwitch.Round)
    End If

    ' The employee's aEm.Switches decide withholding. Code 1 checks FederalWithhold and code 2
    ' checks StateWithhold. Other codes check LocalWithhold only for a local tax; otherwise
    ' withholding is always on. ls_Calc is reused to hold that string.
    lo_Command.CommandText = "SELECT Switches FROM aEm WHERE Id = " & li_IdEm
    ls_Calc = CStr(lo_Command.ExecuteScalar)
    Select Case mi_Calculation
      Case 1
        mb_Withhold = cGen.BitCheck(ls_Calc, cEnum.EmSwitch.FederalWithhold)

      Case 2
        mb_Withhold = cGen.BitCheck(ls_Calc, cEnum.EmSwitch.StateWithhold)

      Case Else
        If lb_IsLocalTax Then
          mb_Withhold = cGen.BitCheck(ls_Calc, cEnum.EmSwitch.LocalWithhold)
        Else
          mb_Withhold = True
        End If

    End Select
    If mb_Withhold Then
      ms_Switches = cGen.BitSet(ms_Switches, cEnum.DedSwitch.Withhold)
    Else
      ms_Switches = cGen.BitReset(ms_Switches, cEnum.DedSwitch.Withhold)
    End If
  End Sub

  ''' <summary>
  ''' Reloads one saved aPyDed row with its company attributes. Round and Withhold are not
  ''' recomputed but read from the stored Switches, so they match what the last Save wrote.
  ''' </summary>
  Public Sub New(ByVal ai_Id As Integer)
    Dim lo_Command As New OleDb.OleDbCommand
    Dim lo_Reader As OleDb.OleDbDataReader

    lo_Command.Connection = go_Company.Connection
    lo_Command.CommandText = "SELECT Title, Abbreviation, Anchor, ListPosition, IdHook, IsPaired, Payer, TaxDed, ReportCode, TaxState, " & _
                                    "aPyDed.Id, aPyDed.IdPy, aPyDed.IdCoDed, aPyDed.Calculation, aPyDed.Pot, aPyDed.Rate, aPyDed.Amount, aPyDed.Basis, aPyDed.Wagebase, aPyDed.MaritalStatus, aPyDed.ExemptionsA, aPyDed.ExemptionsB, aPyDed.Switches, aPyDed.Flags " & _
                             "FROM aCoDed LEFT JOIN aPyDed ON aCoDed.Id = aPyDed.IdCoDed " & _
                             "WHERE aPyDed.Id = " & ai_Id & " ORDER BY ListPosition"
    lo_Reader = lo_Command.ExecuteReader
    Try
      lo_Reader.Read()

      mi_Id = CInt(lo_Reader("Id"))
      mi_IdPy = CInt(lo_Reader("IdPy"))
      mi_IdCoDed = CInt(lo_Reader("IdCoDed"))
      mi_Calculation = CInt(lo_Reader("Calculation"))
      mc_Pot = CDec(lo_Reader("Pot"))
      mc_Rate = CDec(lo_Reader("Rate"))
      mc_Basis = CDec(lo_Reader("Basis"))
      mc_Amount = CDec(lo_Reader("Amount"))
      mi_MaritalStatus = CInt(lo_Reader("MaritalStatus"))
      mi_ExemptionsA = CInt(lo_Reader("ExemptionsA"))
      mi_ExemptionsB = CInt(lo_Reader("ExemptionsB"))
      ms_Switches = CStr(lo_Reader("Switches"))
      ms_Flags = CStr(lo_Reader("Flags"))
      me_Payer = CInt(lo_Reader("Payer"))
      me_TaxDed = CInt(lo_Reader("TaxDed"))
      ms_TaxState = CStr(lo_Reader("TaxState"))
      me_ReportCode = CInt(lo_Reader("ReportCode"))

      ms_Title = CStr(lo_Reader("Title"))
      ms_Abbreviation = CStr(lo_Reader("Abbreviation"))
      me_Anchor = CInt(lo_Reader("Anchor"))
      mi_ListPosition = CInt(lo_Reader("ListPosition"))
      mi_IdHook = CInt(lo_Reader("IdHook"))
      mb_IsPaired = CBool(lo_Reader("IsPaired"))
      ' Only aPyDed.Wagebase is selected, so this is the stored value, which may differ from the
      ' company default.
      mc_Wagebase = CDec(lo_Reader("Wagebase"))
    Finally
      lo_Reader.Close()
    End Try

    mb_Round = cGen.BitCheck(ms_Switches, cEnum.DedSwitch.Round)
    mb_Withhold = cGen.BitCheck(ms_Switches, cEnum.DedSwitch.Withhold)
  End Sub

  ''' <summary>
  ''' Builds an unsaved deduction for pay record ai_IdPy from company defaults alone, with marital
  ''' status 0 and one ExemptionsA. Basis is never set, so it stays 0. Unlike the employee
  ''' constructor, codes 3, 16 and 17 take Rate1, and codes 8, 9, 100 and 101 get no rate.
  ''' </summary>
  Public Sub New(ByVal ai_IdCoDed As Integer, ByVal ai_IdPy As Integer, ByVal ai_Quarter As Integer)
    Dim lo_Command As New OleDb.OleDbCommand
    Dim lo_Reader As OleDb.OleDbDataReader

    lo_Command.Connection = go_Company.Connection
    lo_Command.CommandText = "SELECT * FROM aCoDed WHERE Id = " & ai_IdCoDed
    lo_Reader = lo_Command.ExecuteReader
    lo_Reader.Read()

    mi_Id = 0
    mi_IdPy = ai_IdPy
    mi_IdCoDed = CInt(lo_Reader("Id"))
    mi_Calculation = CInt(lo_Reader("Calculation"))
    mc_Pot = 0

    Select Case mi_Calculation
      Case 5, 6
        mc_Amount = CDec(lo_Reader("Basis"))

      ' Quarter 0 to 3 picks Rate0 to Rate3; for example, code 4 with ai_Quarter 1 reads Rate1.
      Case 4, 15
        Select Case ai_Quarter
          Case 0
            mc_Rate = CDec(lo_Reader("Rate0"))
          Case 1
            mc_Rate = CDec(lo_Reader("Rate1"))
          Case 2
            mc_Rate = CDec(lo_Reader("Rate2"))
          Case 3
            mc_Rate = CDec(lo_Reader("Rate3"))
        End Select
        mc_Amount = 0

      Case 3, 16, 17
        mc_Rate = CDec(lo_Reader("Rate1"))
        mc_Amount = 0

      Case Else
        mc_Amount = 0
    End Select
    mi_MaritalStatus = 0
    mi_ExemptionsA = 1
    mi_ExemptionsB = 0
    ' Round and Withhold below are read from this fixed string, not from company, state or
    ' employee settings.
    ms_Switches = "4"
    ms_Flags = CStr(lo_Reader("Flags"))
    me_Payer = CInt(lo_Reader("Payer"))
    me_TaxDed = CInt(lo_Reader("TaxDed"))
    ms_TaxState = CStr(lo_Reader("TaxState"))
    me_ReportCode = CInt(lo_Reader("ReportCode"))

    ms_Title = CStr(lo_Reader("Title"))
    ms_Abbreviation = CStr(lo_Reader("Abbreviation"))
    me_Anchor = CInt(lo_Reader("Anchor"))
    mi_ListPosition = CInt(lo_Reader("ListPosition"))
    mi_IdHook = CInt(lo_Reader("IdHook"))
    mb_IsPaired = CBool(lo_Reader("IsPaired"))
    mc_Wagebase = CDec(lo_Reader("Wagebase"))
    lo_Reader.Close()

    mb_Round = cGen.BitCheck(ms_Switches, cEnum.DedSwitch.Round)
    mb_Withhold = cGen.BitCheck(ms_Switches, cEnum.DedSwitch.Withhold)
  End Sub

  ''' <summary>
  ''' Leaves Round and Withhold False without checking the "4" Switches, so the Booleans and the bit
  ''' string can disagree. All ids are 0, so IdPy and IdCoDed should be set before Save inserts a
  ''' row.
  ''' </summary>
  Public Sub New()

    mi_Id = 0
    mi_IdPy = 0
    mi_IdCoDed = 0
    mi_Calculation = 0
    mc_Pot = 0
    mc_Rate = 0
    mc_Amount = 0
    mi_MaritalStatus = 0
    mi_ExemptionsA = 0
    mi_ExemptionsB = 0
    ms_Switches = "4"
    ms_Flags = ""
    me_Payer = cEnum.DedPayer.None
    me_TaxDed = cEnum.TaxDed.None
    ms_TaxState = ""
    me_ReportCode = cEnum.ReportCode.None

    ms_Title = ""
    ms_Abbreviation = ""
    me_Anchor = 0
    mi_ListPosition = 0
    mi_IdHook = 0
    mb_IsPaired = False
    mc_Wagebase = 0
  End Sub

  ''' <summary>
  ''' The SELECT feeds an OleDbCommandBuilder that generates the insert and update. With Id 0 the
  ''' fill returns no row and a new one is added; otherwise the existing row is edited in place.
  ''' Only Switches carries rounding and withholding; the Round and Withhold Booleans and the
  ''' company attributes are not written.
  ''' </summary>
  Public Sub Save()
    Dim lo_Command As OleDb.OleDbCommand
    Dim lo_Builder As OleDb.OleDbCommandBuilder
    Dim lo_Data As OleDb.OleDbDataAdapter
    Dim lo_Table As DataTable
    Dim lo_Row As DataRow

    Try
      lo_Command = New OleDb.OleDbCommand
      lo_Command.Connection = go_Company.Connection
      lo_Command.CommandText = "SELECT TOP 1 * FROM aPyDed WHERE Id =" & mi_Id

      lo_Data = New OleDb.OleDbDataAdapter
      lo_Data.SelectCommand = lo_Command
      lo_Builder = New OleDb.OleDbCommandBuilder(lo_Data)
      lo_Table = New DataTable
      lo_Data.Fill(lo_Table)


      If mi_Id = 0 Then
        lo_Row = lo_Table.NewRow
      Else
        ' A non-zero Id with no matching row leaves Rows empty, so Rows(0) throws.
        lo_Row = lo_Table.Rows(0)
      End If

      lo_Row("IdPy") = mi_IdPy
      lo_Row("IdCoDed") = mi_IdCoDed
      lo_Row("Flags") = ms_Flags
      lo_Row("Calculation") = mi_Calculation
      lo_Row("Pot") = mc_Pot
      lo_Row("Wagebase") = mc_Wagebase
      lo_Row("Rate") = mc_Rate
      lo_Row("Basis") = mc_Basis
      lo_Row("Amount") = mc_Amount
      lo_Row("MaritalStatus") = mi_MaritalStatus
      lo_Row("ExemptionsA") = mi_ExemptionsA
      lo_Row("ExemptionsB") = mi_ExemptionsB
      lo_Row("Switches") = ms_Switches

      ' Only a new row is added to the table; an edited row is already in it and is marked
      ' modified.
      If mi_Id = 0 Then
        lo_Table.Rows.Add(lo_Row)
      End If
      lo_Data.Update(lo_Table)

      If mi_Id = 0 Then
        ' @@IDENTITY is read on the same connection right after the insert, which yields the
        ' generated key; keeping it in mi_Id turns later Saves into updates.
        lo_Command.CommandText = "SELECT @@IDENTITY AS IdNew FROM aPyDed"
        mi_Id = CInt(lo_Command.ExecuteScalar)
      End If


    Catch lo_Ex As Exception
      Throw

    End Try

  End Sub

  Public Property CalcFlag() As Boolean
    Get
      Return mb_CalcFlag
    End Get
    Set(ByVal lb_Value As Boolean)
      mb_CalcFlag = lb_Value
    End Set
  End Property

  Public Property Id() As Integer
    Get
      Return mi_Id
    End Get
    Set(ByVal Value As Integer)
      mi_Id = Value
    End Set
  End Property

  Public Property IdPy() As Integer
    Get
      Return mi_IdPy
    End Get
    Set(ByVal Value As Integer)
      mi_IdPy = Value
    End Set
  End Property

  Public Property IdCoDed() As Integer
    Get
      Return mi_IdCoDed
    End Get
    Set(ByVal Value As Integer)
      mi_IdCoDed = Value
    End Set
  End Property

  Public Property Calculation() As Integer
    Get
      Return mi_Calculation
    End Get
    Set(ByVal Value As Integer)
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

  Public Property Basis() As Decimal
    Get
      Return mc_Basis
    End Get
    Set(ByVal Value As Decimal)
      mc_Basis = Value
    End Set
  End Property

  Public Property Pot() As Decimal
    Get
      Return mc_Pot
    End Get
    Set(ByVal Value As Decimal)
      mc_Pot = Value
    End Set
  End Property

  Public Property Wagebase() As Decimal
    Get
      Return mc_Wagebase
    End Get
    Set(ByVal Value As Decimal)
      mc_Wagebase = Value
    End Set
  End Property

  Public Property Amount() As Decimal
    Get
      Return mc_Amount
    End Get
    Set(ByVal Value As Decimal)
      mc_Amount = Value
    End Set
  End Property

  Public Property MaritalStatus() As Integer
    Get
      Return mi_MaritalStatus
    End Get
    Set(ByVal Value As Integer)
      mi_MaritalStatus = Value
    End Set
  End Property

  Public Property ExemptionsA() As Integer
    Get
      Return mi_ExemptionsA
    End Get
    Set(ByVal Value As Integer)
      mi_ExemptionsA = Value
    End Set
  End Property

  Public Property ExemptionsB() As Integer
    Get
      Return mi_ExemptionsB
    End Get
    Set(ByVal Value As Integer)
      mi_ExemptionsB = Value
    End Set
  End Property

  Public Property Switches() As String
    Get
      Return ms_Switches
    End Get
    Set(ByVal Value As String)
      ms_Switches = Value
    End Set
  End Property

  ''' <summary>
  ''' The Round and Withhold setters change only the Booleans; Save persists Switches, whose bits
  ''' must be set separately.
  ''' </summary>
  Public Property Round() As Boolean
    Get
      Return mb_Round
    End Get
    Set(ByVal Value As Boolean)
      mb_Round = Value
    End Set
  End Property

  Public Property Withhold() As Boolean
    Get
      Return mb_Withhold
    End Get
    Set(ByVal Value As Boolean)
      mb_Withhold = Value
    End Set
  End Property

  Public Property Flags() As String
    Get
      Return ms_Flags
    End Get
    Set(ByVal Value As String)
      ms_Flags = Value
    End Set
  End Property

  ''' <summary>
  ''' Read-only attributes are fixed when the object is built and never saved.
  ''' </summary>
  Public ReadOnly Property Title() As String
    Get
      Return ms_Title
    End Get
  End Property

  Public ReadOnly Property Abbreviation() As String
    Get
      Return ms_Abbreviation
    End Get
  End Property

  Public Property TaxState() As String
    Get
      Return ms_TaxState
    End Get
    Set(ByVal Value As String)
      ms_TaxState = Value
    End Set
  End Property

  Public ReadOnly Property Anchor() As cEnum.DedAnchor
    Get
      Return me_Anchor
    End Get
  End Property

  Public ReadOnly Property ListPosition() As Integer
    Get
      Return mi_ListPosition
    End Get
  End Property

  Public ReadOnly Property IdHook() As Integer
    Get
      Return mi_IdHook
    End Get
  End Property

  Public ReadOnly Property IsPaired() As Boolean
    Get
      Return mb_IsPaired
    End Get
  End Property

  Public ReadOnly Property Payer() As cEnum.DedPayer
    Get
      Return me_Payer
    End Get
  End Property

  Public ReadOnly Property TaxDed() As cEnum.TaxDed
    Get
      Return me_TaxDed
    End Get
  End Property

  Public ReadOnly Property ReportCode() As cEnum.ReportCode
    Get
      Return me_ReportCode
    End Get
  End Property

  ''' <summary>
  ''' Index is kept only in memory.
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


''' <summary>
''' Holds year-to-date totals for one company deduction, with no database access; every value starts
''' at zero or empty and is set by callers.
''' </summary>
Friend Class clsPyDedYTD
  Private mi_IdCoDed As Integer
  Private ms_Title As String
  Private me_Payer As cEnum.DedPayer
  Private me_TaxDed As cEnum.TaxDed
  Private mc_Pot As Decimal
  Private mc_Amount As Decimal

  Public Sub New()
    mi_IdCoDed = 0
    ms_Title = ""
    me_Payer = cEnum.DedPayer.None
    me_TaxDed = cEnum.TaxDed.None
    mc_Pot = 0
    mc_Amount = 0
  End Sub

  Public Property IdCoDed() As Integer
    Get
      ' Assigning to the property name sets the getter's return value, the same as Return; Payer,
      ' TaxDed, Pot and Amount use the same form.
      IdCoDed = mi_IdCoDed
    End Get
    Set(ByVal Value As Integer)
      mi_IdCoDed = Value
    End Set
  End Property

  Public Property Title() As String
    Get
      Return ms_Title
    End Get
    Set(ByVal Value As String)
      ms_Title = Value
    End Set
  End Property

  Public Property Payer() As cEnum.DedPayer
    Get
      Payer = me_Payer
    End Get
    Set(ByVal Value As cEnum.DedPayer)
      me_Payer = Value
    End Set
  End Property

  Public Property TaxDed() As cEnum.TaxDed
    Get
      TaxDed = me_TaxDed
    End Get
    Set(ByVal Value As cEnum.TaxDed)
      me_TaxDed = Value
    End Set
  End Property

  Public Property Pot() As Decimal
    Get
      Pot = mc_Pot
    End Get
    Set(ByVal Value As Decimal)
      mc_Pot = Value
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
End Class
