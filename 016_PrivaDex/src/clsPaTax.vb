' Holds one tax line for a record in aPaTax, combined with the descriptive fields of its company
' tax definition in aCoTax. The first constructor builds an unsaved line (Id 0) from an aRcTax
' template row and works out rounding from a company setting or the matching aCoState row. The
' second reloads a stored aPaTax row and recovers rounding from bit 1 of Switches. Save writes the
' editable values back, inserting when Id is 0 and then storing the new identity in Id. All
' commands run on go_Company.Connection, which must already be open for ExecuteReader and
' ExecuteScalar to work.
Option Explicit On

Imports System.Data.OleDb
Imports PrivaDex.RenbeTix.Support
Friend Class clsPaTax
    ''' <summary>
    ''' Starts False; only the CalcFlag property reads or writes it, and it is neither loaded nor
    ''' saved.
    ''' </summary>
    Private mb_CalcFlag As Boolean = False
    ''' <summary>
    ''' Decoded copy of bit 1 of ms_Switches; both loading constructors keep the two in step.
    ''' </summary>
    Private mb_Round As Boolean
    Private mi_Index As Int32

    ''' <summary>
    ''' Zero means the line has no aPaTax row yet; Save uses this to choose insert or update and
    ''' then replaces it with the new identity.
    ''' </summary>
    Private mi_Id As Int32
    Private mi_IdPa As Int32
    Private mi_IdCoTax As Int32
    Private mi_Calculation As Int32
    Private mc_Pot As Decimal
    Private mc_Rate As Decimal
    Private mc_Basis As Decimal
    Private mc_Amount As Decimal
    Private mi_MaritalStatus As Int32
    Private mi_ExemptionsA As Int32
    Private mi_ExemptionsB As Int32
    ''' <summary>
    ''' Flag bits handled through cGen.BitSet, BitReset and BitCheck; bit 1 holds the rounding flag,
    ''' and a new line starts from "0".
    ''' </summary>
    Private ms_Switches As String
    Private mc_Cutoff As Decimal

    ''' <summary>
    ''' These values come from aCoTax, are exposed read-only and are never written back by Save.
    ''' </summary>
    Private ms_Title As String
    Private ms_Abbreviation As String
    Private me_Anchor As cEnum.TaxAnchor
    Private mi_ListPosition As Int32
    Private mi_IdHook As Int32
    Private me_TaxDed As cEnum.TaxDed
    Private ms_TaxState As String
    Private me_ReportCode As cEnum.ReportCode
    Private me_Box As cEnum.Form1099Box

    ''' <summary>
    ''' Builds a new, unsaved line from aRcTax row ai_IdRcTax and its aCoTax definition; Id and IdPa
    ''' stay 0 until set, so a later Save inserts.
    ''' </summary>
    Public Sub New(ByVal ai_IdRcTax As Int32, ByVal ai_Quarter As Int32)

        Dim lo_Command As OleDbCommand
        Dim lo_DataReader As OleDbDataReader
        Dim li_IdRc As Int32

        lo_Command = New OleDbCommand
        lo_Command.Connection = go_Company.Connection
        ' The company-level cutoff is aliased CoCutoff so that it does not collide with
        ' aRcTax.Cutoff in the reader.
        lo_Command.CommandText = _
            "SELECT Title, Abbreviation, Anchor, ListPosition, IdHook, Box, IsPaired, TaxDed, ReportCode, TaxState, " _
            & "aCoTax.Cutoff as CoCutoff, " _
            & "aRcTax.IdRc, aRcTax.IdCoTax, aRcTax.Calculation, aRcTax.Rate, aRcTax.Basis, aRcTax.UseCutoff, aRcTax.Cutoff, aRcTax.MaritalStatus, " _
            & "aRcTax.ExemptionsA, aRcTax.ExemptionsB " _
            & "FROM aCoTax LEFT JOIN aRcTax ON aCoTax.Id = aRcTax.IdCoTax " _
            & "WHERE (aRcTax.Id = " & ai_IdRcTax & ")"
        lo_DataReader = lo_Command.ExecuteReader
        Try
            ' The result of Read is not checked, so if no row matches, the first field read throws
            ' and the Finally block still closes the reader.
            lo_DataReader.Read()

            li_IdRc = lo_DataReader("IdRc")

            mi_Id = 0
            mi_IdPa = 0
            mi_IdCoTax = lo_DataReader("IdCoTax")
            mi_Calculation = lo_DataReader("Calculation")
            mc_Pot = 0

            ' The calculation code decides what the template numbers mean: for codes 4 and 5,
            ' Basis becomes a fixed Amount; for codes 3 and 6, only Rate is taken and Amount is 0;
            ' any other code leaves Rate at its default 0. Example: Calculation 4 with Basis 25.00
            ' gives Amount 25.00.
            Select Case mi_Calculation
                Case 4, 5
                    mc_Amount = lo_DataReader("Basis")
                Case 3, 6
                    mc_Rate = lo_DataReader("Rate")
                    mc_Amount = 0
                Case Else
                    mc_Amount = 0
            End Select

            ' Basis is copied for every code, so for codes 4 and 5 it equals Amount.
            mc_Basis = lo_DataReader("Basis")
            mi_MaritalStatus = lo_DataReader("MaritalStatus")
            mi_ExemptionsA = lo_DataReader("ExemptionsA")
            mi_ExemptionsB = lo_DataReader("ExemptionsB")
            ms_Switches = "0"

            ms_Title = lo_DataReader("Title")
            ms_Abbreviation = lo_DataReader("Abbreviation")
            ' Object-to-enum and Object-to-number assignments rely on implicit conversion, so a
            ' Null in any of these columns fails with an invalid cast.
            me_Anchor = lo_DataReader("Anchor")
            mi_ListPosition = lo_DataReader("ListPosition")
            mi_IdHook = lo_DataReader("IdHook")
            me_TaxDed = CType(lo_DataReader("TaxDed"), cEnum.TaxDed)
            ms_TaxState = lo_DataReader("TaxState")
            me_ReportCode = lo_DataReader("ReportCode")
            me_Box = lo_DataReader("Box")

            ' A template with UseCutoff set supplies its own cutoff; otherwise the company tax
            ' cutoff applies, e.g. UseCutoff false and CoCutoff 7000 give Cutoff 7000.
            If lo_DataReader("UseCutoff") Then
                mc_Cutoff = lo_DataReader("Cutoff")
            Else
                mc_Cutoff = lo_DataReader("CoCutoff")
            End If

        Finally
            lo_DataReader.Close()
        End Try

        ' Where the rounding flag comes from depends on the calculation: FreeStyle reads the
        ' company setting Federal/Round with a default of "0", State reads the Round column of the
        ' aCoState row for TaxState, and any other code does not round.
        Select Case mi_Calculation
            Case cEnum.TaxCalculation.FreeStyle
                mb_Round = go_Company.GetSetting("Federal", "Round", "0")
            Case cEnum.TaxCalculation.State
                Dim ls_SQLString As String
                ls_SQLString = "SELECT Round FROM aCoState WHERE Abbreviation = ?"
                lo_Command = New OleDbCommand(ls_SQLString, go_Company.Connection)
                lo_Command.Parameters.AddWithValue("@Abbreviation", ms_TaxState)
                ' If no aCoState row matches, ExecuteScalar returns Nothing, which converts to
                ' False.
                mb_Round = lo_Command.ExecuteScalar
            Case Else
                mb_Round = False
        End Select

        ' Storing the flag in bit 1 of Switches is what lets Save persist it and the stored-row
        ' constructor recover it.
        If mb_Round Then
            ms_Switches = cGen.BitSet(ms_Switches, 1)
        Else
            ms_Switches = cGen.BitReset(ms_Switches, 1)
        End If

    End Sub
    ''' <summary>
    ''' Reloads a stored line by its aPaTax Id; unlike the template constructor, Pot, Amount, Cutoff
    ''' and Switches come straight from the row.
    ''' </summary>
    Public Sub New(ByVal ai_Id As Int32)

        Dim lo_Command As OleDbCommand
        Dim lo_DataReader As OleDbDataReader

        lo_Command = New OleDbCommand
        lo_Command.Connection = go_Company.Connection
        lo_Command.CommandText = _
            "SELECT Title, Abbreviation, Anchor, ListPosition, Box, IdHook, TaxDed, ReportCode, TaxState, " _
            & "aPaTax.Id, aPaTax.IdPa, aPaTax.IdCoTax, aPaTax.Calculation, aPaTax.Pot, aPaTax.Rate, aPaTax.Amount, aPaTax.Basis, aPaTax.Cutoff, aPaTax.MaritalStatus, " _
            & "aPaTax.ExemptionsA, aPaTax.ExemptionsB, aPaTax.Switches " _
            & "FROM aCoTax LEFT JOIN aPaTax ON aCoTax.Id = aPaTax.IdCoTax " _
            & "WHERE aPaTax.Id = " & ai_Id & " " _
            & "ORDER BY ListPosition"

        lo_DataReader = lo_Command.ExecuteReader
        Try
            lo_DataReader.Read()

            mi_Id = lo_DataReader("Id")
            mi_IdPa = lo_DataReader("IdPa")
            mi_IdCoTax = lo_DataReader("IdCoTax")
            mi_Calculation = lo_DataReader("Calculation")
            mc_Pot = lo_DataReader("Pot")
            mc_Rate = lo_DataReader("Rate")
            mc_Basis = lo_DataReader("Basis")
            mc_Amount = lo_DataReader("Amount")
            mi_MaritalStatus = lo_DataReader("MaritalStatus")
            mi_ExemptionsA = lo_DataReader("ExemptionsA")
            mi_ExemptionsB = lo_DataReader("ExemptionsB")
            ms_Switches = lo_DataReader("Switches")

            me_TaxDed = CType(lo_DataReader("TaxDed"), cEnum.TaxDed)

            ms_TaxState = lo_DataReader("TaxState")

            me_ReportCode = lo_DataReader("ReportCode")

            me_Box = lo_DataReader("Box")

            mc_Cutoff = lo_DataReader("Cutoff")

            ms_Title = lo_DataReader("Title")
            ms_Abbreviation = lo_DataReader("Abbreviation")
            me_Anchor = lo_DataReader("Anchor")
            mi_ListPosition = lo_DataReader("ListPosition")
            mi_IdHook = lo_DataReader("IdHook")

        Finally
            lo_DataReader.Close()
        End Try

        ' This reverses the BitSet/BitReset step of the template constructor.
        mb_Round = cGen.BitCheck(ms_Switches, 1)

    End Sub

    Public Sub New(ByVal ai_IdCoDed As Int32, ByVal ai_IdPy As Int32, ByVal ai_Quarter As Int32)

    End Sub

    ''' <summary>
    ''' Writes the editable fields to aPaTax: with Id 0 the SELECT finds no row, so a new row is
    ''' added, and otherwise the loaded row is updated in place.
    ''' </summary>
    Public Sub Save()

        Dim lo_DataAdapter As New OleDbDataAdapter
        Dim lo_CommandBuilder As New OleDbCommandBuilder
        Dim lo_DataTable As DataTable
        Dim lo_Row As DataRow
        Dim ls_SQLString As String

        Try

            'Get the record to update

            ls_SQLString = "SELECT TOP 1 * FROM aPaTax " _
                & "WHERE Id =" & mi_Id
            lo_DataAdapter.SelectCommand = New OleDbCommand(ls_SQLString, go_Company.Connection)
            ' The builder must be attached to the adapter before Update so that it can generate
            ' INSERT and UPDATE commands from the SELECT; this needs the table's key among the
            ' selected columns.
            lo_CommandBuilder = New OleDbCommandBuilder(lo_DataAdapter)
            lo_DataTable = New DataTable
            lo_DataAdapter.Fill(lo_DataTable)

            If mi_Id = 0 Then
                lo_Row = lo_DataTable.NewRow
            Else
                ' With a nonzero Id whose row no longer exists, Rows(0) throws.
                lo_Row = lo_DataTable.Rows(0)
            End If

            With lo_Row
                .Item("IdPa") = mi_IdPa
                .Item("IdCoTax") = mi_IdCoTax
                .Item("Calculation") = mi_Calculation
                .Item("Pot") = mc_Pot
                .Item("Rate") = mc_Rate
                .Item("Basis") = mc_Basis
                .Item("Amount") = mc_Amount
                .Item("MaritalStatus") = mi_MaritalStatus
                .Item("ExemptionsA") = mi_ExemptionsA
                .Item("ExemptionsB") = mi_ExemptionsB
                .Item("Switches") = ms_Switches
                .Item("Cutoff") = mc_Cutoff
            End With

            ' Only a new row is added to the table; edits to an existing row are already tracked
            ' as modifications for Update.
            If mi_Id = 0 Then
                lo_DataTable.Rows.Add(lo_Row)
            End If

            lo_DataAdapter.Update(lo_DataTable)

            If mi_Id = 0 Then
                ' @@IDENTITY is scoped to this connection, so it must run on the same connection
                ' right after Update; ExecuteScalar takes the first column of the first row the
                ' SELECT returns.
                ls_SQLString = "SELECT @@IDENTITY AS IdNew FROM aPatax"
                Dim lo_Command As New OleDbCommand(ls_SQLString, go_Company.Connection)
                mi_Id = lo_Command.ExecuteScalar
            End If

        Catch ex As Exception
            ' The exception is rethrown unchanged, keeping its stack trace; nothing is rolled back
            ' here.
            Throw
        End Try
    End Sub

    Public Property CalcFlag() As Boolean
        Get
            Return mb_CalcFlag
        End Get

        Set(ByVal Value As Boolean)
            mb_CalcFlag = Value
        End Set
    End Property

    ''' <summary>
    ''' Setting Id to 0 makes the next Save insert a new row rather than update.
    ''' </summary>
    Public Property Id() As Int32
        Get
            Return mi_Id
        End Get

        Set(ByVal Value As Int32)
            mi_Id = Value
        End Set
    End Property
    Public Property IdPa() As Int32
        Get
            Return mi_IdPa
        End Get

        Set(ByVal Value As Int32)
            mi_IdPa = Value
        End Set
    End Property
    Public Property IdCoTax() As Int32
        Get
            Return mi_IdCoTax
        End Get

        Set(ByVal Value As Int32)
            mi_IdCoTax = Value
        End Set
    End Property
    Public Property Calculation() As Int32
        Get
            Return mi_Calculation
        End Get

        Set(ByVal Value As Int32)
            mi_Calculation = Value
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
    Public Property Amount() As Decimal
        Get
            Return mc_Amount
        End Get

        Set(ByVal Value As Decimal)
            mc_Amount = Value
        End Set
    End Property

    Public Property MaritalStatus() As Int32
        Get
            Return mi_MaritalStatus
        End Get

        Set(ByVal Value As Int32)
            mi_MaritalStatus = Value
        End Set
    End Property

    Public Property ExemptionsA() As Int32
        Get
            Return mi_ExemptionsA
        End Get

        Set(ByVal Value As Int32)
            mi_ExemptionsA = Value
        End Set
    End Property

    Public Property ExemptionsB() As Int32
        Get
            Return mi_ExemptionsB
        End Get

        Set(ByVal Value As Int32)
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

    Public Property Cutoff() As Decimal
        Get
            Return mc_Cutoff
        End Get

        Set(ByVal Value As Decimal)
            mc_Cutoff = Value
        End Set
    End Property

    ''' <summary>
    ''' The setter does not touch Switches, and Save persists only Switches, so a changed Round
    ''' survives a save and reload only if bit 1 of Switches is changed to match.
    ''' </summary>
    Public Property Round() As Boolean
        Get
            Return mb_Round
        End Get

        Set(ByVal Value As Boolean)
            mb_Round = Value
        End Set
    End Property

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
    Public ReadOnly Property TaxState() As String
        Get
            Return ms_TaxState
        End Get
    End Property
    Friend ReadOnly Property Anchor() As cEnum.TaxAnchor
        Get
            Return me_Anchor
        End Get
    End Property
    Public ReadOnly Property ListPosition() As Int32
        Get
            Return mi_ListPosition
        End Get
    End Property
    Public ReadOnly Property IdHook() As Int32
        Get
            Return mi_IdHook
        End Get
    End Property
    Friend ReadOnly Property TaxDed() As cEnum.TaxDed
        Get
            Return me_TaxDed
        End Get
    End Property
    Friend ReadOnly Property ReportCode() As cEnum.ReportCode
        Get
            Return me_ReportCode
        End Get
    End Property

    Friend ReadOnly Property Box() As cEnum.Form1099Box
        Get
            Return me_Box
        End Get
    End Property

    ''' <summary>
    ''' Neither loaded nor saved; it keeps whatever value callers assign.
    ''' </summary>
    Public Property Index() As Int32
        Get
            Return mi_Index
        End Get
        Set(ByVal Value As Int32)
            mi_Index = Value
        End Set
    End Property

End Class
