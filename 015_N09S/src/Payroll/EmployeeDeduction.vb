' Holds one employee's payroll deduction. It combines the employee's own settings, stored in an
' aEmDed row, with the descriptive settings of the company deduction in aCoDed that the row points
' to through IdCoDed. One constructor starts a new, unsaved deduction from a company deduction and
' copies that deduction's default flags, calculation, rate and basis. The other constructor loads
' an existing aEmDed row and then its aCoDed row. Both constructors and SaveDeduction use the
' shared AppContext.gDatabase connection, and SaveDeduction inserts, updates or deletes according
' to Status and Id. Instances sort by ListPosition through IComparable.
Imports RenbeTix.Support.cEnum

Namespace Reports

Class EmployeeDeduction
    Implements IComparable
    ''' <summary>
    ''' Decides what SaveDeduction does: Active inserts or updates, Deleted removes the row, and any
    ''' other value makes it do nothing.
    ''' </summary>
    Private msStatus As Status
    Private msTitle As String
    Private msAbbreviation As String
    Private mnListPosition As Integer
    Private mnAnchor As DedAnchor
    Private mnIdHook As Integer
    Private msTaxState As String
    Private msTaxDed As TaxDed
    ''' <summary>
    ''' Filled from the aCoDed ReportCode column by both constructors.
    ''' </summary>
    Private mnIdHold As Integer
    ''' <summary>
    ''' Zero marks a deduction that is not yet stored in aEmDed, and SaveDeduction replaces it with
    ''' the new identity after the insert.
    ''' </summary>
    Private mnId As Integer
    ''' <summary>
    ''' The fields from here to mdeCutoff, except msFlags through mdeBasis being seeded from aCoDed
    ''' by the first constructor, are what SaveDeduction writes to aEmDed. Title, abbreviation,
    ''' anchor, hook, tax values and list position come from aCoDed and are never written back.
    ''' </summary>
    Private mnIdEm As Integer
    Private mnIdCoDed As Integer
    Private msFlags As String
    Private msCalculation As DedCalculation
    Private mdeRate As Decimal
    Private mdeBasis As Decimal
    Private mnMaritalStatus As Integer
    Private mnExemptionsA As Integer
    Private mnExemptionsB As Integer
    Private mbUseCutoff As Boolean
    Private mbCarryForward As Boolean
    Private mdeCutoff As Decimal

    ''' <summary>
    ''' Starts an unsaved deduction (Id 0) for employee ai_IdEm from the aCoDed row ai_IdCoDed. It
    ''' copies that row's Flags, Calculation, Rate0 and Basis as the employee's starting values.
    ''' </summary>
    Public Sub New(ByVal ai_IdEm As Integer, ByVal ai_IdCoDed As Integer)
        Dim rdrTemp As OleDb.OleDbDataReader
        Dim cmdTemp As OleDb.OleDbCommand

        mnId = 0
        msStatus = Status.Active
        mnIdEm = ai_IdEm
        mnIdCoDed = ai_IdCoDed

        ' INITIALIZE
        cmdTemp = New OleDb.OleDbCommand
        cmdTemp.Connection = AppContext.gDatabase.Connection
        cmdTemp.CommandText = "SELECT * FROM aCoDed WHERE Id =" & mnIdCoDed
        rdrTemp = cmdTemp.ExecuteReader
        Try
            ' The result of Read is not checked, so if no aCoDed row has this Id the first column
            ' read throws. A DBNull in any column fails its CType, and in both cases the Finally
            ' still closes the reader.
            rdrTemp.Read()
            msTitle = CType(rdrTemp("Title"), System.String)
            msAbbreviation = CType(rdrTemp("Abbreviation"), System.String)
            mnAnchor = CType(rdrTemp("Anchor"), DedAnchor)
            mnIdHook = CType(rdrTemp("IdHook"), System.Int32)
            msTaxState = CType(rdrTemp("TaxState"), System.String)
            msTaxDed = CType(rdrTemp("TaxDed"), TaxDed)
            mnIdHold = CType(rdrTemp("ReportCode"), System.Int32)
            mnListPosition = CType(rdrTemp("ListPosition"), System.Int32)
            msFlags = CType(rdrTemp("Flags"), System.String)
            msCalculation = CType(rdrTemp("Calculation"), DedCalculation)
            mdeRate = CType(rdrTemp("Rate0"), System.Decimal)
            mdeBasis = CType(rdrTemp("Basis"), System.Decimal)
            ' The filing and cutoff settings exist only per employee, so a new deduction starts
            ' them at zero or False.
            mnMaritalStatus = 0
            mnExemptionsA = 0
            mnExemptionsB = 0
            mbUseCutoff = False
            mbCarryForward = False
            mdeCutoff = 0
        Finally
            rdrTemp.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Loads an existing aEmDed row and then the aCoDed row it names. The second query needs
    ''' mnIdCoDed from the first, so the two reads cannot swap order.
    ''' </summary>
    Public Sub New(ByVal ai_Id As Integer)
        Dim rdrTemp As OleDb.OleDbDataReader
        Dim cmdTemp As OleDb.OleDbCommand

        cmdTemp = New OleDb.OleDbCommand
        cmdTemp.Connection = AppContext.gDatabase.Connection
        cmdTemp.CommandText = "SELECT * FROM aEmDed WHERE Id =" & ai_Id
        rdrTemp = cmdTemp.ExecuteReader
        Try
            rdrTemp.Read()
            mnId = ai_Id
            msStatus = Status.Active
            mnIdEm = CType(rdrTemp("IdEm"), System.Int32)
            mnIdCoDed = CType(rdrTemp("IdCoDed"), System.Int32)
            msFlags = CType(rdrTemp("Flags"), System.String)
            msCalculation = CType(rdrTemp("Calculation"), DedCalculation)
            mdeRate = CType(rdrTemp("Rate"), System.Decimal)
            mdeBasis = CType(rdrTemp("Basis"), System.Decimal)
            mnMaritalStatus = CType(rdrTemp("MaritalStatus"), System.Int32)
            mnExemptionsA = CType(rdrTemp("ExemptionsA"), System.Int32)
            mnExemptionsB = CType(rdrTemp("ExemptionsB"), System.Int32)
            mbUseCutoff = CType(rdrTemp("UseCutoff"), System.Boolean)
            mbCarryForward = CType(rdrTemp("CarryForward"), System.Boolean)
            mdeCutoff = CType(rdrTemp("Cutoff"), System.Decimal)
        Finally
            ' The first reader must be closed before the same command opens a second reader,
            ' because ADO.NET allows only one open reader per connection here.
            rdrTemp.Close()
        End Try
        ' GET THE CODED DEDUCTION
        cmdTemp.CommandText = "SELECT * FROM aCoDed WHERE Id =" & mnIdCoDed
        rdrTemp = cmdTemp.ExecuteReader
        Try
            rdrTemp.Read()
            msTitle = CType(rdrTemp("Title"), System.String)
            msAbbreviation = CType(rdrTemp("Abbreviation"), System.String)
            mnAnchor = CType(rdrTemp("Anchor"), DedAnchor)
            mnIdHook = CType(rdrTemp("IdHook"), System.Int32)
            msTaxState = CType(rdrTemp("TaxState"), System.String)
            msTaxDed = CType(rdrTemp("TaxDed"), TaxDed)
            mnIdHold = CType(rdrTemp("Reportcode"), System.Int32)
            mnListPosition = CType(rdrTemp("ListPosition"), System.Int32)
        Finally
            rdrTemp.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Writes the deduction back according to Status. For Active, it fills a DataTable with the
    ''' aEmDed row for mnId, lets the OleDbCommandBuilder derive the INSERT or UPDATE from that
    ''' SELECT, and sets only the employee columns.
    ''' </summary>
    Public Sub SaveDeduction()
        Dim cmd As OleDb.OleDbCommand
        Dim cmdBuilder As OleDb.OleDbCommandBuilder
        Dim dataAdapter As OleDb.OleDbDataAdapter
        Dim dTable As DataTable
        Dim dRow As DataRow

        cmd = New OleDb.OleDbCommand
        cmd.Connection = AppContext.gDatabase.Connection
        If msStatus = Status.Active Then
            cmd.CommandText = "SELECT TOP 1 * FROM aEmDed WHERE Id =" & mnId
            dataAdapter = New OleDb.OleDbDataAdapter
            dataAdapter.SelectCommand = cmd
            cmdBuilder = New OleDb.OleDbCommandBuilder(dataAdapter)
            dTable = New DataTable
            ' With mnId 0, the table is expected to be empty and serves only as the schema for
            ' NewRow. With a nonzero Id, Rows(0) throws if that row no longer exists.
            dataAdapter.Fill(dTable)
            If mnId = 0 Then
                dRow = dTable.NewRow
            Else
                dRow = dTable.Rows(0)
            End If
            dRow("IdEm") = mnIdEm
            dRow("IdCoDed") = mnIdCoDed
            dRow("Flags") = msFlags
            dRow("Calculation") = msCalculation
            dRow("Rate") = mdeRate
            dRow("Basis") = mdeBasis
            dRow("MaritalStatus") = mnMaritalStatus
            dRow("ExemptionsA") = mnExemptionsA
            dRow("ExemptionsB") = mnExemptionsB
            dRow("UseCutoff") = mbUseCutoff
            dRow("CarryForward") = mbCarryForward
            dRow("Cutoff") = mdeCutoff
            If mnId = 0 Then
                dTable.Rows.Add(dRow)
            End If
            dataAdapter.Update(dTable)
            If mnId = 0 Then
                ' Reads the identity just produced by the insert so the object holds its row Id. A
                ' later SaveDeduction then updates this row instead of inserting again.
                cmd.CommandText = "SELECT @@IDENTITY AS IdNew FROM aEmDed"
                mnId = cmd.ExecuteScalar
            End If
        ElseIf msStatus = Status.Deleted Then
            ' A deduction deleted before it was ever saved has no row, so nothing is sent.
            If mnId > 0 Then
                cmd.CommandText = "DELETE FROM aEmDed WHERE Id =" & mnId
                cmd.ExecuteNonQuery()
            End If
        End If
    End Sub

#Region " COMPAREABLE "
    ''' <summary>
    ''' Orders ascending by ListPosition. If this one is at 5 and obj is at 3, obj's value is lower,
    ''' so the result is 1 and this sorts after it; equal positions give 0. obj must be an
    ''' EmployeeDeduction or the CType throws, and Nothing fails on the ListPosition read.
    ''' </summary>
    Private Function IComparable_CompareTo(ByVal obj As Object) As Integer Implements IComparable.CompareTo
        Dim lCompareTo As Integer

        With CType(obj, EmployeeDeduction)
            If .ListPosition < mnListPosition Then
                lCompareTo = 1
            ElseIf .ListPosition = mnListPosition Then
                lCompareTo = 0
            Else
                lCompareTo = -1
            End If
        End With
        Return lCompareTo
    End Function
#End Region

    Public Property Id() As Integer
        Get
            Return mnId
        End Get
        Set(ByVal Value As Integer)
            mnId = Value
        End Set
    End Property
    ''' <summary>
    ''' Declared Friend, so only code in this assembly can mark the deduction Deleted for
    ''' SaveDeduction to remove.
    ''' </summary>
    Friend Property Status() As Status
        Get
            Return msStatus
        End Get
        Set(ByVal Value As Status)
            msStatus = Value
        End Set
    End Property
    ''' <summary>
    ''' ListPosition comes from aCoDed and is not written by SaveDeduction, so changing it affects
    ''' only the in-memory sort order through CompareTo.
    ''' </summary>
    Public Property ListPosition() As Integer
        Get
            Return mnListPosition
        End Get
        Set(ByVal Value As Integer)
            mnListPosition = Value
        End Set
    End Property
    Public Property IdEm() As Integer
        Get
            Return mnIdEm
        End Get
        Set(ByVal Value As Integer)
            mnIdEm = Value
        End Set
    End Property
    ''' <summary>
    ''' Has no setter because the company deduction is fixed when the object is built.
    ''' </summary>
    Public ReadOnly Property IdCoDed() As Integer
        Get
            Return mnIdCoDed
        End Get
    End Property
    Public ReadOnly Property Anchor() As DedAnchor
        Get
            Return mnAnchor
        End Get
    End Property
    Public ReadOnly Property TaxState() As String
        Get
            Return msTaxState
        End Get
    End Property
    Public ReadOnly Property TaxDed() As TaxDed
        Get
            Return msTaxDed
        End Get
    End Property
    Public Property Flags() As String
        Get
            Return msFlags
        End Get
        Set(ByVal Value As String)
            msFlags = Value
        End Set
    End Property
    ''' <summary>
    ''' Title can be changed in memory, but SaveDeduction writes no Title column, so the change is
    ''' not stored.
    ''' </summary>
    Public Property Title() As String
        Get
            Return msTitle
        End Get
        Set(ByVal Value As String)
            msTitle = Value
        End Set
    End Property
    Public Property Calculation() As DedCalculation
        Get
            Return msCalculation
        End Get
        Set(ByVal Value As DedCalculation)
            msCalculation = Value
        End Set
    End Property
    Public Property Rate() As Decimal
        Get
            Return mdeRate
        End Get
        Set(ByVal Value As Decimal)
            mdeRate = Value
        End Set
    End Property
    Public Property Basis() As Decimal
        Get
            Return mdeBasis
        End Get
        Set(ByVal Value As Decimal)
            mdeBasis = Value
        End Set
    End Property
    Public Property MaritalStatus() As Integer
        Get
            Return mnMaritalStatus
        End Get
        Set(ByVal Value As Integer)
            mnMaritalStatus = Value
        End Set
    End Property
    Public Property ExemptionsA() As Integer
        Get
            Return mnExemptionsA
        End Get
        Set(ByVal Value As Integer)
            mnExemptionsA = Value
        End Set
    End Property
    Public Property ExemptionsB() As Integer
        Get
            Return mnExemptionsB
        End Get
        Set(ByVal Value As Integer)
            mnExemptionsB = Value
        End Set
    End Property
    Public Property UseCutoff() As Boolean
        Get
            Return mbUseCutoff
        End Get
        Set(ByVal Value As Boolean)
            mbUseCutoff = Value
        End Set
    End Property
    Public Property CarryForward() As Boolean
        Get
            Return mbCarryForward
        End Get
        Set(ByVal Value As Boolean)
            mbCarryForward = Value
        End Set
    End Property
    Public Property Cutoff() As Decimal
        Get
            Return mdeCutoff
        End Get
        Set(ByVal Value As Decimal)
            mdeCutoff = Value
        End Set
    End Property
End Class

End Namespace
