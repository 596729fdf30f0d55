' Holds one payroll component line: hours, rate, basis and amount for a pay record, plus display
' and reporting details from the company component it refers to. One constructor builds an unsaved
' line from a recipient's component setup in aRcCmp, and the other loads a stored line from
' aPaCmp; both join to aCoCmp for title, abbreviation, anchor, list position, report code and box.
' Save writes only the line's own columns to aPaCmp, inserting when Id is 0 and then taking the
' new identity, so a caller can copy a line by setting Id to 0 and saving.
#Region " Imports "

Imports System.Data.OleDb

Imports RenbeTix.Support

#End Region

Namespace Reports

Friend Class PayrollItem

#Region " Private "

    ''' <summary>
    ''' 0 means the line is not yet in aPaCmp; Save inserts it and replaces this with the new
    ''' identity, so later saves update that row.
    ''' </summary>
    Private mi_Id As Integer
    Private mi_IdPa As Integer
    Private mi_IdCoCmp As Integer
    Private mi_Calculation As cEnum.CmpCalculation
    Private mb_NonMonetary As Boolean
    Private md_Hours As Decimal
    Private md_Rate As Decimal
    Private md_Basis As Decimal
    Private md_Amount As Decimal
    Private ms_Flags As String

    ''' <summary>
    ''' These fields come from aCoCmp, have no setters, and are never written by Save.
    ''' </summary>
    Private ms_Title As String
    Private ms_Abbreviation As String
    Private mi_Anchor As cEnum.CmpAnchor
    Private mi_ListPosition As Integer
    Private mi_ReportCode As cEnum.ReportCode
    Private mi_Box As cEnum.Form1099Box

    ''' <summary>
    ''' Exists only in memory: neither constructor reads it from the database and Save does not
    ''' write it.
    ''' </summary>
    Private mi_Index As Integer

#End Region

#Region " Constructor (New) "

    ''' <summary>
    ''' ab_Dummy is never read; the second parameter only distinguishes this overload from
    ''' New(Integer), which takes an aPaCmp id instead of an aRcCmp id.
    ''' </summary>
    Public Sub New(ByVal ai_IdRcCmp As Integer, ByVal ab_Dummy As Boolean)

        Dim mol_Cmd As New OleDb.OleDbCommand
        Dim mol_Reader As OleDb.OleDbDataReader

        mol_Cmd.Connection = AppState.Company.Connection
        ' Because the WHERE tests an aRcCmp column, the left join only returns rows that have a
        ' matching aRcCmp record.
        mol_Cmd.CommandText = "SELECT Title, Abbreviation, Anchor, ListPosition, " & _
            "ReportCode, Box, aRcCmp.IdCoCmp, aRcCmp.Calculation, " & _
            "aRcCmp.Flags, aRcCmp.Rate, aRcCmp.Basis FROM " & _
            "aCoCmp LEFT JOIN aRcCmp ON aCoCmp.Id = aRcCmp.IdCoCmp " & _
            "WHERE aRcCmp.Id = " & ai_IdRcCmp

        mol_Reader = mol_Cmd.ExecuteReader
        Try
            ' The result of Read is not checked; if no row matches, the column reads below throw,
            ' and Finally still closes the reader.
            mol_Reader.Read()

            ' Both ids stay 0 so the line counts as unsaved and Save will insert it.
            mi_Id = 0
            mi_IdPa = 0

            mi_IdCoCmp = CType(mol_Reader("IdCoCmp"), Integer)
            mi_Calculation = CType(mol_Reader("Calculation"), cEnum.CmpCalculation)
            md_Hours = 0D
            md_Rate = CType(mol_Reader("Rate"), Decimal)
            md_Basis = CType(mol_Reader("Basis"), Decimal)

            ' Percentage calculations start with the basis as the amount: a BasisPercentage line
            ' with Basis 12.5 gets Amount 12.5, while any other calculation starts at 0.
            Select Case mi_Calculation

                Case cEnum.CmpCalculation.BasisPercentage, cEnum.CmpCalculation.FixedPercentage

                    md_Amount = md_Basis

                Case Else

                    md_Amount = 0D

            End Select

            ms_Flags = CType(mol_Reader("Flags"), String)

            ms_Title = CType(mol_Reader("Title"), String)
            ms_Abbreviation = CType(mol_Reader("Abbreviation"), String)
            mi_Anchor = CType(mol_Reader("Anchor"), cEnum.CmpAnchor)
            mi_ListPosition = CType(mol_Reader("ListPosition"), Integer)
            mi_ReportCode = CType(mol_Reader("ReportCode"), cEnum.ReportCode)
            mi_Box = CType(mol_Reader("Box"), cEnum.Form1099Box)

            ' ReportCode is tested as a bit set: if it contains the NonMonetary bit the line is
            ' non-monetary, whatever other bits are set.
            mb_NonMonetary = (mi_ReportCode And cEnum.ReportCode.NonMonetary) <> 0

            mi_Index = 0

        Finally
            mol_Reader.Close()
        End Try

    End Sub

#End Region

#Region " Constructor / Property Initialization (Load) "

    ''' <summary>
    ''' Loads a stored line by its aPaCmp id; unlike the other constructor, NonMonetary is taken
    ''' from the stored column, not derived from the report code.
    ''' </summary>
    Public Sub New(ByVal ai_Id As Integer)

        Dim mol_Cmd As New OleDb.OleDbCommand
        Dim mol_Reader As OleDb.OleDbDataReader

        mol_Cmd.Connection = AppState.Company.Connection
        mol_Cmd.CommandText = "SELECT Title, Abbreviation, Anchor, ListPosition, " & _
            "ReportCode, Box, aPaCmp.Id, aPaCmp.IdPa, aPaCmp.IdCoCmp, " & _
            "aPaCmp.Calculation, aPaCmp.NonMonetary, aPaCmp.Hours, " & _
            "aPaCmp.Rate, aPaCmp.Amount, aPaCmp.Basis, aPaCmp.Flags " & _
            "FROM aCoCmp LEFT JOIN aPaCmp ON aCoCmp.Id = aPaCmp.IdCoCmp " & _
            "WHERE aPaCmp.Id = " & ai_Id & " " & _
            "ORDER BY ListPosition"

        mol_Reader = mol_Cmd.ExecuteReader
        Try
            mol_Reader.Read()

            mi_Id = CType(mol_Reader("Id"), Integer)
            mi_IdPa = CType(mol_Reader("IdPa"), Integer)
            mi_IdCoCmp = CType(mol_Reader("IdCoCmp"), Integer)
            mi_Calculation = CType(mol_Reader("Calculation"), cEnum.CmpCalculation)
            mb_NonMonetary = CType(mol_Reader("NonMonetary"), Boolean)
            md_Hours = CType(mol_Reader("Hours"), Decimal)
            md_Rate = CType(mol_Reader("Rate"), Decimal)
            md_Basis = CType(mol_Reader("Basis"), Decimal)
            md_Amount = CType(mol_Reader("Amount"), Decimal)
            ms_Flags = CType(mol_Reader("Flags"), String)

            ms_Title = CType(mol_Reader("Title"), String)
            ms_Abbreviation = CType(mol_Reader("Abbreviation"), String)
            mi_Anchor = CType(mol_Reader("Anchor"), cEnum.CmpAnchor)
            mi_ListPosition = CType(mol_Reader("ListPosition"), Integer)
            mi_ReportCode = CType(mol_Reader("ReportCode"), cEnum.ReportCode)
            mi_Box = CType(mol_Reader("Box"), cEnum.Form1099Box)

        Finally
            mol_Reader.Close()
        End Try

    End Sub

#End Region

#Region " Database Update (Save) "

    Public Sub Save()

        Dim mol_Cmd As OleDb.OleDbCommand

        Dim mol_Da As OleDb.OleDbDataAdapter
        Dim mol_Cb As OleDb.OleDbCommandBuilder
        Dim mob_Dt As DataTable
        Dim mob_Dr As DataRow

        mol_Cmd = New OleDb.OleDbCommand()
        mol_Cmd.Connection = AppState.Company.Connection
        ' For a new line Id is 0, and the filled table is used for its schema when a new row is
        ' added.
        mol_Cmd.CommandText = "SELECT TOP 1 * FROM aPaCmp WHERE Id =" & mi_Id

        mol_Da = New OleDb.OleDbDataAdapter
        mol_Da.SelectCommand = mol_Cmd

        ' The command builder generates the INSERT and UPDATE commands that Update runs, based on
        ' this single-table SELECT.
        mol_Cb = New OleDb.OleDbCommandBuilder(mol_Da)

        mob_Dt = New DataTable
        mol_Da.Fill(mob_Dt)

        If mi_Id = 0 Then
            mob_Dr = mob_Dt.NewRow
        Else
            ' A non-zero Id must still exist in aPaCmp, or Rows(0) throws.
            mob_Dr = mob_Dt.Rows(0)
        End If

        ' Only aPaCmp columns are written; the aCoCmp-derived fields and Index are not stored
        ' here.
        mob_Dr!IdPa = mi_IdPa
        mob_Dr!IdCoCmp = mi_IdCoCmp

        mob_Dr!Calculation = mi_Calculation
        mob_Dr!NonMonetary = mb_NonMonetary
        mob_Dr!Hours = md_Hours
        mob_Dr!Rate = md_Rate
        mob_Dr!Basis = md_Basis
        mob_Dr!Amount = md_Amount

        mob_Dr!Flags = ms_Flags

        If mi_Id = 0 Then
            mob_Dt.Rows.Add(mob_Dr)
        End If

        mol_Da.Update(mob_Dt)

        If mi_Id = 0 Then
            ' @@IDENTITY is read on the same connection right after the insert, giving the id
            ' generated for the new row.
            mol_Cmd.CommandText = "SELECT @@IDENTITY AS IdNew FROM aPaCmp"
            mi_Id = CType(mol_Cmd.ExecuteScalar, Integer)
        End If

    End Sub

#End Region

#Region " Properties "

    Public Property Id() As Integer
        Get
            Return mi_Id
        End Get
        Set(ByVal Value As Integer)
            ' The clone dialog sets this to 0 so that the next Save inserts a copy instead of
            ' updating the source row.
            mi_Id = Value
        End Set
    End Property

    Public Property IdPa() As Integer
        Get
            Return mi_IdPa
        End Get
        Set(ByVal Value As Integer)
            mi_IdPa = Value
        End Set
    End Property

    Public Property IdCoCmp() As Integer
        Get
            Return mi_IdCoCmp
        End Get
        Set(ByVal Value As Integer)
            mi_IdCoCmp = Value
        End Set
    End Property

    Friend Property Calculation() As cEnum.CmpCalculation
        Get
            Return mi_Calculation
        End Get
        Set(ByVal Value As cEnum.CmpCalculation)
            mi_Calculation = Value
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

    Public Property NonMonetary() As Boolean
        Get
            Return mb_NonMonetary
        End Get
        Set(ByVal Value As Boolean)
            mb_NonMonetary = Value
        End Set
    End Property

    Public Property Rate() As Decimal
        Get
            Return md_Rate
        End Get
        Set(ByVal Value As Decimal)
            md_Rate = Value
        End Set
    End Property

    Public Property Basis() As Decimal
        Get
            Return md_Basis
        End Get
        Set(ByVal Value As Decimal)
            md_Basis = Value
        End Set
    End Property

    Public Property Hours() As Decimal
        Get
            Return md_Hours
        End Get
        Set(ByVal Value As Decimal)
            md_Hours = Value
        End Set
    End Property

    Public Property Amount() As Decimal
        Get
            Return md_Amount
        End Get
        Set(ByVal Value As Decimal)
            md_Amount = Value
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

    Friend ReadOnly Property Anchor() As cEnum.CmpAnchor
        Get
            Return mi_Anchor
        End Get
    End Property

    Public ReadOnly Property ListPosition() As Integer
        Get
            Return mi_ListPosition
        End Get
    End Property

    Friend ReadOnly Property ReportCode() As cEnum.ReportCode
        Get
            Return mi_ReportCode
        End Get
    End Property

    Friend ReadOnly Property Box() As cEnum.Form1099Box
        Get
            Return mi_Box
        End Get
    End Property

    Public Property Index() As Integer
        Get
            Return mi_Index
        End Get
        Set(ByVal Value As Integer)
            mi_Index = Value
        End Set
    End Property

#End Region

End Class

End Namespace
