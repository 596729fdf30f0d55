' clsRcTax: the same class as 015's Payroll.TaxEntry, under the name PrivaDex's files use, on
' PrivaDex's own company connection (go_Company) and its own cEnum.
Imports System.Data.OleDb
Imports PrivaDex.RenbeTix

    ''' <summary>
    ''' One tax entry of an employee record. It joins an aRcTax row with the company tax aCoTax row
    ''' it points to, and sorts by ListPosition through IComparable.
    ''' </summary>
    Friend Class clsRcTax
        Implements IComparable

        ' Private variables holding property values

        'Co Tax aray data
        Private mi_Status As RenbeTix.Support.cEnum.Status
        Private ms_Title As String
        Private ms_Abbreviation As String
        Private mi_ListPosition As Integer
        Private mi_Anchor As RenbeTix.Support.cEnum.TaxAnchor
        Private ms_TaxState As String
        Private mi_TaxDed As RenbeTix.Support.cEnum.TaxDed
        Private mi_ReportCode As Integer


        'Rc Tax aray data
        Private mi_Id As Integer
        Private mi_IdCoTax As Integer
        Private mi_IdRc As Integer
        Private mi_Calculation As RenbeTix.Support.cEnum.TaxCalculation
        Private mc_Rate As Decimal
        Private mc_Basis As Decimal
        Private mi_MaritalStatus As Integer
        Private mi_ExemptionsA As Integer
        Private mi_ExemptionsB As Integer
        Private mb_UseCutoff As Boolean
        Private mb_CarryForward As Boolean
        Private mc_Cutoff As Decimal

        ''' <summary>
        ''' Loads an existing aRcTax row, then its title, anchor, state, deduction type, report code
        ''' and list position from aCoTax. Status is set to Active with a nonzero Id, so Save updates
        ''' the row in place.
        ''' </summary>
        Public Sub New(ByVal ai_Id As Integer)

            Dim SqlCmd As New OleDbCommand
            Dim SqlRead As OleDbDataReader

            SqlCmd.Connection = go_Company.Connection
            SqlCmd.CommandText = "SELECT * FROM aRcTax WHERE Id =" & ai_Id

            SqlRead = SqlCmd.ExecuteReader
            Try
                SqlRead.Read()

                mi_Id = ai_Id
                mi_Status = Support.cEnum.Status.Active
                mi_IdRc = SqlRead("IdRc")
                mi_IdCoTax = SqlRead("IdCoTax")
                mi_Calculation = SqlRead("Calculation")
                mc_Rate = SqlRead("Rate")
                mc_Basis = SqlRead("Basis")
                mi_MaritalStatus = SqlRead("MaritalStatus")
                mi_ExemptionsA = SqlRead("ExemptionsA")
                mi_ExemptionsB = SqlRead("ExemptionsB")
                mb_UseCutoff = SqlRead("UseCutoff")
                mb_CarryForward = SqlRead("CarryForward")
                mc_Cutoff = SqlRead("Cutoff")
            Finally
                SqlRead.Close()
            End Try

            ' The first reader is closed before this because an OleDb connection carries only one
            ' open reader at a time.
            SqlCmd.CommandText = "SELECT * FROM aCoTax WHERE Id =" & mi_IdCoTax

            SqlRead = SqlCmd.ExecuteReader
            Try
                SqlRead.Read()

                ms_Title = SqlRead("Title")
                ms_Abbreviation = SqlRead("Abbreviation")
                mi_Anchor = SqlRead("Anchor")
                ms_TaxState = SqlRead("TaxState")
                mi_TaxDed = SqlRead("TaxDed")
                ' The reader's name lookup falls back to a case-insensitive match, so "Reportcode"
                ' finds the ReportCode column.
                mi_ReportCode = SqlRead("Reportcode")
                mi_ListPosition = SqlRead("ListPosition")
            Finally
                SqlRead.Close()
            End Try

        End Sub

        ''' <summary>
        ''' Writes only the aRcTax columns. Title, anchor, state, deduction type and list position
        ''' come from aCoTax and are not written here. Deleted deletes only a stored row.
        ''' </summary>
        Public Sub Save()
            Dim SqlCmd As New OleDbCommand
            Dim SqlAdp As OleDbDataAdapter
            Dim SqlCmb As OleDbCommandBuilder
            Dim DtCmp As DataTable
            Dim DrCmp As DataRow

            SqlCmd.Connection = go_Company.Connection

            If mi_Status = Support.cEnum.Status.Active Then
                ' Id 0 matches no row but supplies the columns for NewRow and the SELECT the
                ' command builder derives its INSERT and UPDATE from.
                SqlCmd.CommandText = "SELECT TOP 1 * FROM aRcTax " & _
                    "WHERE Id =" & mi_Id
                SqlAdp = New OleDbDataAdapter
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
                DrCmp("IdCoTax") = mi_IdCoTax
                DrCmp("Calculation") = mi_Calculation
                DrCmp("Rate") = mc_Rate
                DrCmp("Basis") = mc_Basis
                DrCmp("MaritalStatus") = mi_MaritalStatus
                DrCmp("ExemptionsA") = mi_ExemptionsA
                DrCmp("ExemptionsB") = mi_ExemptionsB
                DrCmp("UseCutoff") = mb_UseCutoff
                DrCmp("CarryForward") = mb_CarryForward
                DrCmp("Cutoff") = mc_Cutoff

                'Add row, only if new.
                If mi_Id = 0 Then DtCmp.Rows.Add(DrCmp)
                ' SqlCmb must still be attached here, since it supplies the INSERT or UPDATE.
                SqlAdp.Update(DtCmp)

                If mi_Id = 0 Then
                    ' Must follow Update on the same connection, because @@IDENTITY reports the
                    ' last identity made there.
                    SqlCmd.CommandText = "SELECT @@IDENTITY AS IdNew FROM aRcTax"
                    mi_Id = SqlCmd.ExecuteScalar
                End If

            ElseIf mi_Status = Support.cEnum.Status.Deleted Then
                If mi_Id > 0 Then

                    SqlCmd.CommandText = "DELETE FROM aRcTax " & _
                        "WHERE Id =" & mi_Id
                    SqlCmd.ExecuteNonQuery()
                End If
            End If
        End Sub

        ''' <summary>
        ''' Ascending by ListPosition. With this at 3 and the other at 1 it returns 1, so this sorts
        ''' after. Equal positions return 0. A non-clsRcTax argument makes CType throw.
        ''' </summary>
        Private Function IComparable_CompareTo(ByVal obj As Object) As Integer Implements System.IComparable.CompareTo
            Dim compareParamTable As clsRcTax = CType(obj, clsRcTax)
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

        ''' <summary>
        ''' Set only by the constructors, so an entry cannot be pointed at another company tax.
        ''' </summary>
        Public ReadOnly Property IdCoTax() As Integer
            Get
                Return mi_IdCoTax
            End Get
        End Property

        Friend ReadOnly Property Anchor() As RenbeTix.Support.cEnum.TaxAnchor
            Get
                Return mi_Anchor
            End Get
        End Property

        Public ReadOnly Property TaxState() As String
            Get
                Return ms_TaxState
            End Get
        End Property

        Friend ReadOnly Property TaxDed() As RenbeTix.Support.cEnum.TaxDed
            Get
                Return mi_TaxDed
            End Get
        End Property

        Public Property Title() As String
            Get
                Return ms_Title
            End Get
            Set(ByVal Value As String)
                ms_Title = Value
            End Set
        End Property

        Friend Property Calculation() As RenbeTix.Support.cEnum.TaxCalculation
            Get
                Return mi_Calculation
            End Get
            Set(ByVal Value As RenbeTix.Support.cEnum.TaxCalculation)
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

        Public Property UseCutoff() As Boolean
            Get
                Return mb_UseCutoff
            End Get
            Set(ByVal Value As Boolean)
                mb_UseCutoff = Value
            End Set
        End Property

        Public Property CarryForward() As Boolean
            Get
                Return mb_CarryForward
            End Get
            Set(ByVal Value As Boolean)
                mb_CarryForward = Value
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

    End Class
