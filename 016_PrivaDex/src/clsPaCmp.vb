' Holds one aPaCmp row together with display and reporting values read from its linked aCoCmp row.
' An instance is built in one of two ways. From an aRcCmp row it becomes an unsaved line whose Id
' and IdPa are 0 and whose Amount may be seeded from Basis. From an existing aPaCmp row it is
' loaded by Id. Callers then adjust IdPa and the editable values through the properties and call
' Save, which inserts when Id is 0, updates otherwise, and then holds the stored Id. Every query
' runs on the shared go_Company.Connection, which must already be open for ExecuteReader.
Imports PrivaDex.RenbeTix.Support

Friend Class clsPaCmp

    ''' <summary>
    ''' Zero marks a line not yet stored in aPaCmp; Save uses it to choose insert over update and
    ''' then replaces it with the generated key.
    ''' </summary>
    Private mi_Id As Integer
    Private mi_IdPa As Integer
    Private mi_IdCoCmp As Integer
    Private me_Calculation As cEnum.CmpCalculation
    Private mb_NonMonetary As Boolean
    Private mc_Hours As Decimal
    Private mc_Rate As Decimal
    Private mc_Basis As Decimal
    Private mc_Amount As Decimal
    Private ms_Flags As String

    ''' <summary>
    ''' These six values come from aCoCmp in either constructor and are never written back by Save.
    ''' </summary>
    Private ms_Title As String 'Read Only from aCoCmp
    Private ms_Abbreviation As String 'Read Only from aCoCmp
    Private me_Anchor As cEnum.CmpAnchor 'Read Only from aCoCmp
    Private mi_ListPosition As Integer 'Read Only from aCoCmp
    Private me_ReportCode As cEnum.ReportCode 'Read Only from aCoCmp
    Private me_Box As cEnum.Form1099Box 'Read Only from aCoCmp

    ''' <summary>
    ''' Position within a containing collection; it is neither loaded nor saved, so it stays 0 until
    ''' a caller sets it.
    ''' </summary>
    Private mi_Index As Integer


    ''' <summary>
    ''' Builds an unsaved line from the aRcCmp row with the given Id, joined to aCoCmp for the
    ''' read-only values. Only the first row read is used. Hours starts at 0, while Rate, Basis,
    ''' Calculation and Flags come from aRcCmp.
    ''' </summary>
    Public Sub New(ByVal ai_IdRcCmp As Integer, ByVal ab_Dummy As Boolean)

        Dim loCmd As New OleDb.OleDbCommand
        Dim loRdr As OleDb.OleDbDataReader

        loCmd.Connection = go_Company.Connection
        loCmd.CommandText = _
            "SELECT Title, Abbreviation, Anchor, ListPosition, ReportCode, Box, " & _
            "aRcCmp.IdCoCmp, aRcCmp.Calculation, aRcCmp.Flags, aRcCmp.Rate, aRcCmp.Basis " & _
            "FROM aCoCmp LEFT JOIN aRcCmp ON aCoCmp.Id = aRcCmp.IdCoCmp " & _
            "WHERE aRcCmp.Id = " & ai_IdRcCmp
        loRdr = loCmd.ExecuteReader
        Try
            loRdr.Read()

            mi_Id = 0
            mi_IdPa = 0
            mi_IdCoCmp = loRdr!IdCoCmp
            me_Calculation = loRdr!Calculation
            mc_Hours = 0.0D
            mc_Rate = loRdr!Rate
            mc_Basis = loRdr!Basis

            ' Only Fixed and Variable calculations start with Amount equal to Basis: a Fixed row
            ' with Basis 250.00 gives Amount 250.00, while any other calculation starts at 0.
            Select Case me_Calculation
                Case cEnum.CmpCalculation.Fixed, cEnum.CmpCalculation.Variable
                    mc_Amount = mc_Basis
                Case Else
                    mc_Amount = 0.0D
            End Select
            ms_Flags = loRdr!Flags

            ms_Title = loRdr!Title
            ms_Abbreviation = loRdr!Abbreviation
            me_Anchor = loRdr!Anchor
            mi_ListPosition = loRdr!ListPosition
            me_ReportCode = loRdr!ReportCode
            me_Box = loRdr!Box
            ' NonMonetary is derived here rather than read. The bitwise And keeps only the
            ' NonMonetary flag of ReportCode, and a nonzero result converts to True, zero to
            ' False.
            mb_NonMonetary = (me_ReportCode And cEnum.ReportCode.NonMonetary)

            mi_Index = 0

        Finally
            loRdr.Close()
        End Try

    End Sub
    ''' <summary>
    ''' Loads a stored aPaCmp line by its Id, with the aCoCmp values joined in. NonMonetary, Hours
    ''' and Amount are taken as saved instead of being derived as in the other constructor.
    ''' </summary>
    Public Sub New(ByVal ai_Id As Integer)

        Dim loCmd As New OleDb.OleDbCommand
        Dim loRdr As OleDb.OleDbDataReader

        loCmd.Connection = go_Company.Connection
        loCmd.CommandText = "SELECT Title, Abbreviation, Anchor, ListPosition, ReportCode, Box, aPaCmp.Id, aPaCmp.IdPa, aPaCmp.IdCoCmp, aPaCmp.Calculation, aPaCmp.NonMonetary, aPaCmp.Hours, aPaCmp.Rate, aPaCmp.Amount, aPaCmp.Basis, aPaCmp.Flags FROM aCoCmp LEFT JOIN aPaCmp ON aCoCmp.Id = aPaCmp.IdCoCmp WHERE aPaCmp.Id = " & ai_Id & " ORDER BY ListPosition"
        loRdr = loCmd.ExecuteReader
        Try
            loRdr.Read()

            mi_Id = loRdr!Id
            mi_IdPa = loRdr!IdPa
            mi_IdCoCmp = loRdr!IdCoCmp
            me_Calculation = loRdr!Calculation
            mb_NonMonetary = loRdr!NonMonetary
            mc_Hours = loRdr!Hours
            mc_Rate = loRdr!Rate
            mc_Basis = loRdr!Basis
            mc_Amount = loRdr!Amount
            ms_Flags = loRdr!Flags

            ms_Title = loRdr!Title
            ms_Abbreviation = loRdr!Abbreviation
            me_Anchor = loRdr!Anchor
            mi_ListPosition = loRdr!ListPosition
            me_ReportCode = loRdr!ReportCode
            me_Box = loRdr!Box

        Finally
            loRdr.Close()
        End Try

    End Sub
    ''' <summary>
    ''' Writes the editable fields back to aPaCmp through a data adapter whose insert and update
    ''' commands the command builder generates from the single-row SELECT.
    ''' </summary>
    Public Sub Save()

        Dim loCmd As New OleDb.OleDbCommand
        Dim loDap As OleDb.OleDbDataAdapter
        Dim loDtb As DataTable
        Dim loDrw As DataRow
        Dim loCmb As OleDb.OleDbCommandBuilder

        loCmd.Connection = go_Company.Connection
        loCmd.CommandText = "SELECT TOP 1 * FROM aPaCmp WHERE Id =" & mi_Id
        loDap = New OleDb.OleDbDataAdapter
        loDap.SelectCommand = loCmd
        loCmb = New OleDb.OleDbCommandBuilder(loDap)

        loDtb = New DataTable
        ' Fill gives the table its columns even when no row matches, which NewRow needs for a new
        ' line.
        loDap.Fill(loDtb)

        If mi_Id = 0 Then
            loDrw = loDtb.NewRow
        Else
            ' A nonzero Id must still have its row in aPaCmp, since Rows(0) is read directly.
            loDrw = loDtb.Rows(0)
        End If

        loDrw!IdPa = mi_IdPa
        loDrw!IdCoCmp = mi_IdCoCmp
        loDrw!Calculation = me_Calculation
        loDrw!NonMonetary = mb_NonMonetary
        loDrw!Hours = mc_Hours
        loDrw!Rate = mc_Rate
        loDrw!Basis = mc_Basis
        loDrw!Amount = mc_Amount
        loDrw!Flags = ms_Flags
        ' Only a new row is added, so Update inserts it. An existing row was edited in place, so
        ' Update issues an update for it instead.
        If mi_Id = 0 Then loDtb.Rows.Add(loDrw)
        loDap.Update(loDtb)

        ' Reading the generated key on the same connection right after the insert lets later Save
        ' calls update this row rather than insert another.
        If mi_Id = 0 Then
            'Needed to write child records.
            loCmd.CommandText = "SELECT @@IDENTITY AS IdNew FROM aPaCmp"
            mi_Id = loCmd.ExecuteScalar
        End If

    End Sub
    '==[Data Access Properties]===============================================
    Public Property Id() As Integer
        Get
            Return mi_Id
        End Get
        Set(ByVal Value As Integer)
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
            Return me_Calculation
        End Get
        Set(ByVal value As cEnum.CmpCalculation)
            me_Calculation = value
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
    Public Property Hours() As Decimal
        Get
            Return mc_Hours
        End Get
        Set(ByVal Value As Decimal)
            mc_Hours = Value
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
    '==[Read Only Properties]=================================================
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
            Return me_Anchor
        End Get
    End Property
    Public ReadOnly Property ListPosition() As Integer
        Get
            Return mi_ListPosition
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
    '==[Collection Properties]================================================
    Public Property Index() As Integer
        Get
            Return mi_Index
        End Get
        Set(ByVal Value As Integer)
            mi_Index = Value
        End Set
    End Property
    '=========================================================================
End Class
