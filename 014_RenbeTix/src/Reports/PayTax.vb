' Builds one tax line for a report by joining a company tax definition (aCoTax) either to an
' aRcTax template row or to a saved aPaTax row, and writes the line back to aPaTax. The
' three-argument constructor starts an unsaved line with Id 0. It takes Amount or Rate according
' to the calculation code, picks the row's or the company's cutoff, and works out rounding from a
' company setting or the aCoState table. The one-argument constructor reloads a saved line and
' recovers rounding from the Switches string. Save inserts when Id is 0, then reads the new
' identity back into Id, and otherwise updates. TaxYtd is a plain holder of per-tax totals with no
' database access.
Imports RenbeTix.Support, RenbeTix.Support.cEnum, RenbeTix.Support.cGen

Namespace Reports
   ''' <summary>
   ''' Id 0 marks a line that is not yet stored in aPaTax, and that is what sends Save down its
   ''' insert path.
   ''' </summary>
   Friend Class TaxLine2
      ''' <summary>
      ''' Only the first row from the reader is used; if no aRcTax row has this Id the reader has no
      ''' current row and the first Item access throws.
      ''' </summary>
      Public Sub New(ByVal ai_IdRcTax As Integer, ByVal ai_Quarter As Integer)
         Dim loCmd As New OleDb.OleDbCommand
         loCmd.Connection = AppState.Company.Connection
         ' The WHERE test on aRcTax.Id drops company taxes with no matching aRcTax row, so only
         ' joined rows come back.
         loCmd.CommandText = "SELECT " & _
                                   "Title, " & _
                                   "Abbreviation, " & _
                                   "Anchor, " & _
                                   "ListPosition, " & _
                                   "IdHook, " & _
                                   "Box, " & _
                                   "IsPaired, " & _
                                   "TaxDed, " & _
                                   "ReportCode, " & _
                                   "TaxState, " & _
                                   "aCoTax.Cutoff as CoCutoff, " & _
                                   "aRcTax.IdRc, " & _
                                   "aRcTax.IdCoTax, " & _
                                   "aRcTax.Calculation, " & _
                                   "aRcTax.Rate, " & _
                                   "aRcTax.Basis, " & _
                                   "aRcTax.UseCutoff, " & _
                                   "aRcTax.Cutoff, " & _
                                   "aRcTax.MaritalStatus, " & _
                                   "aRcTax.ExemptionsA, " & _
                                   "aRcTax.ExemptionsB " & _
                               "FROM " & _
                                   "aCoTax " & _
                               "LEFT JOIN aRcTax " & _
                                   "ON aCoTax.Id = aRcTax.IdCoTax " & _
                               "WHERE " & _
                                   "(aRcTax.Id = " & ai_IdRcTax & ")"
         ' The reader is closed in Finally before the aCoState query further down runs on the same
         ' shared connection.
         Dim loRd As OleDb.OleDbDataReader = loCmd.ExecuteReader
         Try

            loRd.Read()
            Dim liIdRc As Integer = CType(loRd.Item("IdRc"), Integer)
            ' Id and IdPa stay zero because the line comes from a template rather than a saved
            ' aPaTax row, so a later Save inserts it.
            mk_Id = 0
            mk_IdPa = 0
            mk_IdCoTax = CType(loRd.Item("IdCoTax"), Integer)

            mk_Calculation = CType(loRd.Item("Calculation"), Integer)
            mk_Pot = 0
            ' Example: code 4 with Basis 150 gives Amount 150, code 3 with Rate 0.05 gives Rate
            ' 0.05 and Amount 0, and any other code leaves Rate at its default of 0.
            Select Case mk_Calculation
               Case 4, 5
                  mk_Amount = CType(loRd.Item("Basis"), Decimal)
               Case 3, 6
                  mk_Rate = CType(loRd.Item("Rate"), Decimal)
                  mk_Amount = 0
               Case Else
                  mk_Amount = 0
            End Select
            ' Basis is copied for every calculation code, so codes 4 and 5 hold the same value in
            ' Basis and Amount.
            mk_Basis = CType(loRd.Item("Basis"), Decimal)
            mk_MaritalStatus = CType(loRd.Item("MaritalStatus"), Integer)
            mk_ExemptionsA = CType(loRd.Item("ExemptionsA"), Integer)
            mk_ExemptionsB = CType(loRd.Item("ExemptionsB"), Integer)
            ' Switches starts as "0", and position 1 is set or reset after the rounding rule is
            ' resolved below.
            mk_Switches = "0"

            ' These untyped assignments convert the Object from the reader implicitly, so a DBNull
            ' in any of these columns throws.
            mk_Title = loRd.Item("Title")
            mk_Abbreviation = loRd.Item("Abbreviation")
            mk_Anchor = CType(loRd.Item("Anchor"), TaxAnchor)
            mk_ListPosition = loRd.Item("ListPosition")
            mk_IdHook = loRd.Item("IdHook")
            mk_TaxDed = CType(loRd.Item("TaxDed"), TaxDeductionKind)
            ' TryCast turns a DBNull TaxState into Nothing, which is why the state query below
            ' substitutes an empty string.
            mk_TaxState = TryCast(loRd.Item("TaxState"), String)
            mk_ReportCode = CType(loRd.Item("ReportCode"), ReportCode)
            mk_Box = CType(loRd.Item("Box"), Form1099Box)

            ' UseCutoff is converted to Boolean implicitly; for example, with UseCutoff false and
            ' CoCutoff 7000 the line gets 7000 whatever aRcTax.Cutoff holds.
            If loRd.Item("UseCutoff") Then
               mk_Cutoff = CType(loRd.Item("Cutoff"), Decimal)
            Else
               mk_Cutoff = CType(loRd.Item("CoCutoff"), Decimal)
            End If

         Finally
            loRd.Close()
         End Try

         Select Case mk_Calculation

            '':::Federal Tax ::::::::::::::::::::::::::
            Case 1
               ' When the company has no such setting, the default "0" converts to False, so there
               ' is no rounding.
               Me.mk_Round = CType(AppState.Company.GetSetting("Federal", "Round", "0"), Boolean)

               '':::State Tax ::::::::::::::::::::::::::
            Case 2
               Dim lsSql As String = "SELECT Round FROM aCoState " & _
                                     "WHERE Abbreviation = ?"
               loCmd = New OleDb.OleDbCommand(lsSql, AppState.Company.Connection)
               ' OleDb binds ? placeholders by position, so the parameter name is only a label; a
               ' Nothing TaxState is sent as an empty string.
               loCmd.Parameters.AddWithValue("@Abbreviation", If(mk_TaxState, ""))
               ' If no aCoState row matches, ExecuteScalar returns Nothing and CType turns it into
               ' False.
               mk_Round = CType(loCmd.ExecuteScalar(), Boolean)
            Case Else
               mk_Round = False
         End Select

         ' The rounding flag is carried in position 1 of Switches because Save writes Switches and
         ' not Round, and the reload constructor reads that same position back with BitCheck.
         If mk_Round = True Then
            mk_Switches = BitSet(mk_Switches, 1)
         Else
            mk_Switches = BitReset(mk_Switches, 1)
         End If

      End Sub
      ''' <summary>
      ''' Reloads a saved aPaTax line; every value, Cutoff included, comes from that row with no
      ''' fallback to the company cutoff.
      ''' </summary>
      Public Sub New(ByVal ai_Id As Integer)
         Dim loCmd As New OleDb.OleDbCommand
         loCmd.Connection = AppState.Company.Connection
         loCmd.CommandText = "SELECT " & _
                                   "Title, " & _
                                   "Abbreviation, " & _
                                   "Anchor, " & _
                                   "ListPosition, " & _
                                   "Box, " & _
                                   "IdHook, " & _
                                   "TaxDed, " & _
                                   "ReportCode, " & _
                                   "TaxState, " & _
                                   "aPaTax.Id, " & _
                                   "aPaTax.IdPa, " & _
                                   "aPaTax.IdCoTax, " & _
                                   "aPaTax.Calculation, " & _
                                   "aPaTax.Pot, " & _
                                   "aPaTax.Rate, " & _
                                   "aPaTax.Amount, " & _
                                   "aPaTax.Basis, " & _
                                   "aPaTax.Cutoff, " & _
                                   "aPaTax.MaritalStatus, " & _
                                   "aPaTax.ExemptionsA, " & _
                                   "aPaTax.ExemptionsB, " & _
                                   "aPaTax.Switches " & _
                               "FROM " & _
                                   "aCoTax " & _
                               "LEFT JOIN aPaTax " & _
                                   "ON aCoTax.Id = aPaTax.IdCoTax " & _
                               "WHERE aPaTax.Id = " & ai_Id & " " & _
                               "ORDER BY ListPosition"
         Dim loRd As OleDb.OleDbDataReader = loCmd.ExecuteReader
         Try
            ' As in the template constructor, a missing Id leaves no current row, and the Item
            ' reads below then throw.
            loRd.Read()

            mk_Id = CType(loRd.Item("Id"), Integer)
            mk_IdPa = CType(loRd.Item("IdPa"), Integer)
            mk_IdCoTax = CType(loRd.Item("IdCoTax"), Integer)
            mk_Calculation = CType(loRd.Item("Calculation"), Integer)
            mk_Pot = CType(loRd.Item("Pot"), Decimal)
            mk_Rate = CType(loRd.Item("Rate"), Decimal)
            mk_Basis = CType(loRd.Item("Basis"), Decimal)
            mk_Amount = CType(loRd.Item("Amount"), Decimal)
            mk_MaritalStatus = CType(loRd.Item("MaritalStatus"), Integer)
            mk_ExemptionsA = CType(loRd.Item("ExemptionsA"), Integer)
            mk_ExemptionsB = CType(loRd.Item("ExemptionsB"), Integer)
            ' Switches is read as a String, so a DBNull here throws instead of giving an empty
            ' string.
            mk_Switches = CType(loRd.Item("Switches"), String)
            mk_TaxDed = CType(loRd.Item("TaxDed"), TaxDeductionKind)
            mk_TaxState = TryCast(loRd.Item("TaxState"), String)
            mk_ReportCode = CType(loRd.Item("ReportCode"), ReportCode)
            mk_Box = CType(loRd.Item("Box"), Form1099Box)

            mk_Cutoff = CType(loRd.Item("Cutoff"), Decimal)
            mk_Title = loRd.Item("Title")
            mk_Abbreviation = loRd.Item("Abbreviation")
            mk_Anchor = CType(loRd.Item("Anchor"), TaxAnchor)
            mk_ListPosition = loRd.Item("ListPosition")
            mk_IdHook = loRd.Item("IdHook")

         Finally
            loRd.Close()
         End Try

         ' Round is worked out from Switches rather than stored on its own, so a value later set
         ' through Round reaches the database only if Switches is changed to match.
         mk_Round = BitCheck(mk_Switches, 1)
      End Sub

      Public Sub New(ByVal ai_IdCoDed As Integer, ByVal ai_IdPy As Integer, ByVal ai_Quarter As Integer)
      End Sub
      ''' <summary>
      ''' Loads the row by Id into a DataTable so that the command builder can generate the INSERT
      ''' or UPDATE from that SELECT.
      ''' </summary>
      Public Sub Save()
         Dim loDa As New OleDb.OleDbDataAdapter
         Dim loCbr As New OleDb.OleDbCommandBuilder

         Try
            Dim lsSql As String
            lsSql = "SELECT TOP 1 * FROM aPaTax " & _
                    "WHERE Id =" & mk_Id
            loDa.SelectCommand = New OleDb.OleDbCommand(lsSql, AppState.Company.Connection)
            ' The builder must be attached to the adapter before Update so it can derive commands
            ' from SELECT *, which includes the key column.
            loCbr = New OleDb.OleDbCommandBuilder(loDa)

            Dim loDt As New DataTable
            loDa.Fill(loDt)
            Dim loDr As DataRow
            ' With Id 0 the SELECT matches nothing and a new row is built; otherwise Rows(0)
            ' expects the Id to exist and throws if it does not.
            If mk_Id = 0 Then
               loDr = loDt.NewRow
            Else
               loDr = loDt.Rows(0)
            End If
            loDr.Item("IdPa") = mk_IdPa
            loDr.Item("IdCoTax") = mk_IdCoTax
            loDr.Item("Calculation") = mk_Calculation
            loDr.Item("Pot") = mk_Pot
            loDr.Item("Rate") = mk_Rate
            loDr.Item("Basis") = mk_Basis
            loDr.Item("Amount") = mk_Amount
            loDr.Item("MaritalStatus") = mk_MaritalStatus
            loDr.Item("ExemptionsA") = mk_ExemptionsA
            loDr.Item("ExemptionsB") = mk_ExemptionsB
            loDr.Item("Switches") = mk_Switches
            ' Id itself is never written; for a new row the database assigns it, and it is read
            ' back after the update.
            loDr.Item("Cutoff") = mk_Cutoff
            If mk_Id = 0 Then
               loDt.Rows.Add(loDr)
            End If

            ' Update issues an INSERT for the added row or an UPDATE for the changed existing row.
            loDa.Update(loDt)
            If mk_Id = 0 Then
               ' @@IDENTITY is read on the same connection right after the insert; storing it in
               ' Id makes later Save calls update this row instead of adding another.
               lsSql = "SELECT @@IDENTITY AS IdNew FROM aPatax"
               Dim loCmd As New OleDb.OleDbCommand(lsSql, AppState.Company.Connection)
               mk_Id = CType(loCmd.ExecuteScalar(), Integer)
            End If

         Catch ex As Exception
            ' The bare Throw rethrows the original exception with its stack intact; any Id already
            ' assigned is left as it is.
            Throw
         End Try
      End Sub
#Region " Private Variables "
      Private mk_CalcFlag As Boolean = False        '' small temp variable for calc tax
      ''' <summary>
      ''' Mirrors position 1 of Switches, which is set in the template constructor and read back in
      ''' the reload constructor.
      ''' </summary>
      Private mk_Round As Boolean
      ''' <summary>
      ''' Zero means the line has not been stored in aPaTax yet.
      ''' </summary>
      Private mk_Id As Integer       '' primary key
      Private mk_IdPa As Integer
      Private mk_IdCoTax As Integer       '' which CoTax tax relates to
      ''' <summary>
      ''' Chooses which columns feed Amount and Rate in the template constructor and which rounding
      ''' source is used.
      ''' </summary>
      Private mk_Calculation As Integer        '' calculation code
      Private mk_Pot As Decimal
      Private mk_Rate As Decimal
      Private mk_Basis As Decimal
      Private mk_Amount As Decimal
      Private mk_MaritalStatus As Integer        '' marital status
      Private mk_ExemptionsA As Integer        '' exemptions A
      Private mk_ExemptionsB As Integer        '' exemptions B
      Private mk_Switches As String        '' switches
      ''' <summary>
      ''' Taken from aRcTax or, when UseCutoff is false, from the company tax.
      ''' </summary>
      Private mk_Cutoff As Decimal

      Private mk_Title As String
      Private mk_Abbreviation As String
      Private mk_Anchor As cEnum.TaxAnchor
      Private mk_ListPosition As Integer
      Private mk_IdHook As Integer
      Private mk_TaxDed As TaxDeductionKind
      ''' <summary>
      ''' Can be Nothing when the column is DBNull.
      ''' </summary>
      Private mk_TaxState As String
      Private mk_ReportCode As ReportCode
      Private mk_Box As cEnum.Form1099Box


#End Region


      Public Property CalcFlag() As Boolean
         Get
            Return mk_CalcFlag
         End Get
         Set(ByVal Value As Boolean)
            mk_CalcFlag = Value
         End Set
      End Property

      Public Property Id() As Integer
         Get
            Return mk_Id
         End Get
         Set(ByVal Value As Integer)
            mk_Id = Value
         End Set
      End Property
      Public Property IdPa() As Integer
         Get
            Return mk_IdPa
         End Get
         Set(ByVal Value As Integer)
            mk_IdPa = Value
         End Set
      End Property
      Public Property IdCoTax() As Integer
         Get
            Return mk_IdCoTax
         End Get
         Set(ByVal Value As Integer)
            mk_IdCoTax = Value
         End Set
      End Property
      Public Property Calculation() As Integer
         Get
            Return mk_Calculation
         End Get
         Set(ByVal Value As Integer)
            mk_Calculation = Value
         End Set
      End Property
      Public Property Pot() As Decimal
         Get
            Return mk_Pot
         End Get
         Set(ByVal Value As Decimal)
            mk_Pot = Value
         End Set
      End Property
      Public Property Rate() As Decimal
         Get
            Return mk_Rate
         End Get
         Set(ByVal Value As Decimal)
            mk_Rate = Value
         End Set
      End Property
      Public Property Basis() As Decimal
         Get
            Return mk_Basis
         End Get
         Set(ByVal Value As Decimal)
            mk_Basis = Value
         End Set
      End Property
      Public Property Amount() As Decimal
         Get
            Return mk_Amount
         End Get
         Set(ByVal Value As Decimal)
            mk_Amount = Value
         End Set
      End Property
      Public Property MaritalStatus() As Integer
         Get
            Return mk_MaritalStatus
         End Get
         Set(ByVal Value As Integer)
            mk_MaritalStatus = Value
         End Set
      End Property
      Public Property ExemptionsA() As Integer
         Get
            Return mk_ExemptionsA
         End Get
         Set(ByVal Value As Integer)
            mk_ExemptionsA = Value
         End Set
      End Property
      Public Property ExemptionsB() As Integer
         Get
            Return mk_ExemptionsB
         End Get
         Set(ByVal Value As Integer)
            mk_ExemptionsB = Value
         End Set
      End Property
      Public Property Switches() As String
         Get
            Return mk_Switches
         End Get
         Set(ByVal Value As String)
            mk_Switches = Value
         End Set
      End Property

      Public Property Cutoff() As Decimal
         Get
            Return mk_Cutoff
         End Get

         Set(ByVal Value As Decimal)
            mk_Cutoff = Value
         End Set
      End Property

      Public Property Round() As Boolean
         Get
            Return mk_Round
         End Get
         Set(ByVal Value As Boolean)
            mk_Round = Value
         End Set
      End Property

      Public ReadOnly Property Title() As String
         Get
            Return mk_Title
         End Get
      End Property
      Public ReadOnly Property Abbreviation() As String
         Get
            Return mk_Abbreviation
         End Get
      End Property
      Public ReadOnly Property TaxState() As String
         Get
            Return mk_TaxState
         End Get
      End Property
      Friend ReadOnly Property Anchor() As TaxAnchor
         Get
            Return mk_Anchor
         End Get
      End Property
      Public ReadOnly Property ListPosition() As Integer
         Get
            Return mk_ListPosition
         End Get
      End Property
      Public ReadOnly Property IdHook() As Integer
         Get
            Return mk_IdHook
         End Get
      End Property
      Friend ReadOnly Property TaxDed() As TaxDeductionKind
         Get
            Return mk_TaxDed
         End Get
      End Property
      Friend ReadOnly Property ReportCode() As cEnum.ReportCode
         Get
            Return mk_ReportCode
         End Get
      End Property
      Friend ReadOnly Property Box() As cEnum.Form1099Box
         Get
            Return mk_Box
         End Get
      End Property
      Public Property Index() As Integer
         Get
            Return mk_Index
         End Get
         Set(ByVal Value As Integer)
            mk_Index = Value
         End Set
      End Property
      ''' <summary>
      ''' Set only by callers through Index; no constructor and not Save assigns or stores it.
      ''' </summary>
      Private mk_Index As Integer
   End Class

   ''' <summary>
   ''' Holds totals for one company tax; every field starts at zero or an empty string, so a new
   ''' instance can be added to straight away.
   ''' </summary>
   Friend Class TaxYtd
      Public Sub New()
      End Sub
      Public Property IdCoTax() As Integer
         Get
            Return mk_IdCoTax
         End Get
         Set(ByVal Value As Integer)
            mk_IdCoTax = Value
         End Set
      End Property
      Public Property Title() As String
         Get
            Return mk_Title
         End Get
         Set(ByVal Value As String)
            mk_Title = Value
         End Set
      End Property
      Friend Property TaxDed() As cEnum.TaxDeductionKind
         Get
            Return mk_TaxDed
         End Get
         Set(ByVal Value As cEnum.TaxDeductionKind)
            mk_TaxDed = Value
         End Set
      End Property
      Public Property Pot() As Decimal
         Get
            Return mk_Pot
         End Get
         Set(ByVal Value As Decimal)
            mk_Pot = Value
         End Set
      End Property
      Public Property Amount() As Decimal
         Get
            Return mk_Amount
         End Get
         Set(ByVal Value As Decimal)
            mk_Amount = Value
         End Set
      End Property

#Region " Private variables "
      ''' <summary>
      ''' Explicit defaults mean an unused Title reads as an empty string rather than Nothing.
      ''' </summary>
      Private mk_IdCoTax As Integer = 0
      Private mk_Title As String = ""
      Private mk_TaxDed As cEnum.TaxDeductionKind = 0
      Private mk_Pot As Decimal = 0
      Private mk_Amount As Decimal = 0
#End Region
   End Class
End Namespace
