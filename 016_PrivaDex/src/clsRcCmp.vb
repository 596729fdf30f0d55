' clsRcCmp: the same class as 015's Payroll.ComparisonLine, under the name PrivaDex's files use, on
' PrivaDex's own company connection (go_Company) and its own cEnum.
Imports System.Data.OleDb
Imports PrivaDex.RenbeTix

    ''' <summary>
    ''' One comparison line of an employee record. It joins an aRcCmp row with the company-defined
    ''' aCoCmp row it points to, and sorts by ListPosition through IComparable.
    ''' </summary>
    Friend Class clsRcCmp
        Implements IComparable

        ' Private variables holding property values
        Private mi_Status As RenbeTix.Support.cEnum.Status
        Private ms_Title As String
        Private ms_Abbreviation As String
        Private mi_ListPosition As Integer
        Private mi_Anchor As RenbeTix.Support.cEnum.CmpAnchor

        Private mi_Id As Integer
        Private mi_IdRc As Integer
        Private mi_IdCoCmp As Integer
        Private ms_Flags As String
        Private mi_Calculation As RenbeTix.Support.cEnum.CmpCalculation
        Private mc_Rate As Decimal
        Private mc_Basis As Decimal

        ''' <summary>
        ''' Builds a new line for record ai_IdRc. Id stays 0 and Status is Active, so Save inserts a
        ''' row. Title, abbreviation, anchor, list position and the starting flags, calculation,
        ''' rate and basis are copied from aCoCmp row ai_IdCoCmp. The company connection must
        ''' already be open for ExecuteReader.
        ''' </summary>
        Public Sub New(ByVal ai_IdRc As Integer, ByVal ai_IdCoCmp As Integer)

            Dim SqlCmd As New OleDbCommand
            Dim SqlRead As OleDbDataReader

            mi_Id = 0
            mi_Status = Support.cEnum.Status.Active
            mi_IdRc = ai_IdRc
            mi_IdCoCmp = ai_IdCoCmp

            SqlCmd.Connection = go_Company.Connection
            SqlCmd.CommandText = "SELECT * FROM aCoCmp WHERE Id = " & mi_IdCoCmp

            SqlRead = SqlCmd.ExecuteReader()
            Try
                SqlRead.Read()
                ms_Title = SqlRead("Title")
                ms_Abbreviation = SqlRead("Abbreviation")
                mi_Anchor = SqlRead("Anchor")
                mi_ListPosition = SqlRead("ListPosition")
                ms_Flags = SqlRead("Flags")
                mi_Calculation = SqlRead("Calculation")
                mc_Rate = SqlRead("Rate")
                mc_Basis = SqlRead("Basis")
            Finally
                SqlRead.Close()
            End Try

        End Sub

        ''' <summary>
        ''' Loads an existing aRcCmp row, then its title, abbreviation and list position from
        ''' aCoCmp. Status is set to Active with a nonzero Id, so Save updates this row in place.
        ''' Anchor is not read on this path.
        ''' </summary>
        Public Sub New(ByVal ai_Id As Integer)

            Dim SqlCmd As New OleDbCommand
            Dim SqlRead As OleDbDataReader

            SqlCmd.Connection = go_Company.Connection
            SqlCmd.CommandText = "SELECT * FROM aRcCmp WHERE Id = " & ai_Id

            SqlRead = SqlCmd.ExecuteReader()
            Try
                SqlRead.Read()
                mi_Id = ai_Id
                mi_Status = Support.cEnum.Status.Active
                mi_IdRc = SqlRead("IdRc")
                mi_IdCoCmp = SqlRead("IdCoCmp")
                ms_Flags = SqlRead("Flags")
                mi_Calculation = SqlRead("Calculation")
                mc_Rate = SqlRead("Rate")
                mc_Basis = SqlRead("Basis")
            Finally
                SqlRead.Close()
            End Try

            ' The first reader is closed before this query because an OleDb connection carries
            ' only one open reader at a time.
            SqlCmd.CommandText = "SELECT * FROM aCoCmp WHERE Id = " & mi_IdCoCmp
            SqlRead = SqlCmd.ExecuteReader()
            Try
                SqlRead.Read()

                ms_Title = SqlRead("Title")
                ms_Abbreviation = SqlRead("Abbreviation")
                mi_ListPosition = SqlRead("ListPosition")
            Finally
                SqlRead.Close()
            End Try

        End Sub

        ''' <summary>
        ''' Active covers both insert (Id 0) and update (Id above 0). Deleted removes the row only when it
        ''' has been stored. Any other status writes nothing.
        ''' </summary>
        Public Sub Save()

            Dim SqlCmd As New OleDbCommand
            Dim SqlAdp As OleDbDataAdapter
            Dim SqlCmb As OleDbCommandBuilder
            Dim DrCmp As DataRow
            Dim DtCmp As DataTable

            SqlCmd.Connection = go_Company.Connection

            If mi_Status = Support.cEnum.Status.Active Then
                SqlAdp = New OleDbDataAdapter
                ' With Id 0 this returns no rows, but it still gives the table its columns for
                ' NewRow. It also gives the command builder the SELECT it derives the INSERT and
                ' UPDATE from.
                SqlCmd.CommandText = "SELECT TOP 1 * FROM aRcCmp " & _
                    "WHERE Id = " & mi_Id
                SqlAdp.SelectCommand = SqlCmd
                SqlCmb = New OleDbCommandBuilder(SqlAdp)

                DtCmp = New DataTable
                SqlAdp.Fill(DtCmp)
                If mi_Id = 0 Then
                    DrCmp = DtCmp.NewRow
                Else
                    ' A nonzero Id must match an existing row, or Rows(0) throws.
                    DrCmp = DtCmp.Rows(0)
                End If
                DrCmp("IdRc") = mi_IdRc
                DrCmp("IdCoCmp") = mi_IdCoCmp
                DrCmp("Flags") = ms_Flags
                DrCmp("Calculation") = mi_Calculation
                DrCmp("Rate") = mc_Rate
                DrCmp("Basis") = mc_Basis

                'Add row, only if new.
                If mi_Id = 0 Then DtCmp.Rows.Add(DrCmp)
                ' Runs the INSERT or UPDATE generated by SqlCmb.
                SqlAdp.Update(DtCmp)

                If mi_Id = 0 Then
                    ' @@IDENTITY reports the last identity made on this connection, so it must run
                    ' on the same connection right after Update.
                    SqlCmd.CommandText = "SELECT @@IDENTITY AS IdNew FROM aRcCmp"
                    mi_Id = SqlCmd.ExecuteScalar
                End If

            ElseIf mi_Status = Support.cEnum.Status.Deleted Then
                If mi_Id > 0 Then
                    SqlCmd.CommandText = "DELETE FROM aRcCmp " & _
                        "WHERE Id = " & mi_Id
                    SqlCmd.ExecuteNonQuery()
                End If
            End If

        End Sub

        ''' <summary>
        ''' Ascending by ListPosition. With this at 2 and the other at 5 it returns -1, so this
        ''' sorts first. Equal positions return 0. Any object that is not a clsRcCmp makes
        ''' CType throw.
        ''' </summary>
        Private Function IComparable_CompareTo(ByVal obj As Object) As Integer Implements System.IComparable.CompareTo
            Dim compareParamTable As clsRcCmp = CType(obj, clsRcCmp)
            If compareParamTable.ListPosition < Me.mi_ListPosition Then
                Return 1
            ElseIf compareParamTable.ListPosition = Me.mi_ListPosition Then
                Return 0
            Else
                Return -1
            End If
        End Function

        Public Property Id() As Integer
            Get
                Return mi_Id
            End Get
            Set(ByVal Value As Integer)
                mi_Id = Value
            End Set
        End Property

        Friend Property Status() As RenbeTix.Support.cEnum.Status
            Get
                Return mi_Status
            End Get
            Set(ByVal Value As RenbeTix.Support.cEnum.Status)
                mi_Status = Value
            End Set
        End Property

        Public Property ListPosition() As Integer
            Get
                Return mi_ListPosition
            End Get
            Set(ByVal Value As Integer)
                mi_ListPosition = Value
            End Set
        End Property

        Public Property IdRc() As Integer
            Get
                Return mi_IdRc
            End Get
            Set(ByVal Value As Integer)
                mi_IdRc = Value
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

        Public Property Title() As String
            Get
                Return ms_Title
            End Get
            Set(ByVal Value As String)
                ms_Title = Value
            End Set
        End Property

        ''' <summary>
        ''' Read-only because it comes only from aCoCmp and is never saved.
        ''' </summary>
        Public ReadOnly Property Abbreviation() As String
            Get
                Return ms_Abbreviation
            End Get
        End Property

        Public Property Flags() As String
            Get
                Return ms_Flags
            End Get
            Set(ByVal Value As String)
                ms_Flags = Value
            End Set
        End Property

        Friend Property Calculation() As RenbeTix.Support.cEnum.CmpCalculation
            Get
                Return mi_Calculation
            End Get
            Set(ByVal Value As RenbeTix.Support.cEnum.CmpCalculation)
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

    End Class
