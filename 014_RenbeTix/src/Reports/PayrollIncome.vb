Namespace Reports
''' <summary>
''' One earning line of a paycheck (016's clsPyInc, for N09P's PayCheck and reports), saved in aPyInc. Title, Abbreviation, Anchor, IdCoLv,
''' ListPosition and ReportCode come from the company earning type in aCoInc and are never written
''' back by Save.
''' </summary>
Friend Class PayrollIncome
    Private mi_Id As Integer
    Private mi_IdPy As Integer
    Private mi_IdCoInc As Integer
    Private me_Calculation As RenbeTix.Support.cEnum.IncCalculation
    Private mb_NonMonetary As Boolean
    Private mc_Hours As Decimal
    Private mc_Rate As Decimal
    Private mc_Basis As Decimal
    Private mc_Amount As Decimal
    Private ms_Flags As String
    Private ms_Title As String
    Private ms_Abbreviation As String
    Private me_Anchor As RenbeTix.Support.cEnum.IncAnchor
    Private mi_IdCoLv As Integer
    Private mi_ListPosition As Integer
    Private me_ReportCode As RenbeTix.Support.cEnum.ReportCode

    Private mi_Index As Integer

    ''' <summary>
    ''' Builds a new, unsaved line (Id 0) from one aEmInc row. IdPy stays 0, so the caller must set
    ''' it before Save.
    ''' </summary>
    Public Sub New(ByVal ai_IdEmInc As Integer, ByVal ae_Frequency As RenbeTix.Support.cEnum.Frequency)

        'Added Report to command so that special paycheck amounts can be placed

        Dim lo_Cmd As New OleDb.OleDbCommand
        Dim lo_Rd As OleDb.OleDbDataReader

        lo_Cmd.Connection = AppState.Company.Connection

        lo_Cmd.CommandText = "SELECT IdCoLv, Title, Abbreviation, Anchor, ListPosition, ReportCode, aEmInc.IdCoInc, " & _
            "aEmInc.Calculation, aEmInc.Rate, aEmInc.Basis, aEmInc.Flags FROM aCoInc LEFT JOIN aEmInc ON aCoInc.Id = aEmInc.IdCoInc " & _
            "WHERE aEmInc.Id = ?"
        lo_Cmd.Parameters.AddWithValue("@Id", ai_IdEmInc)
        lo_Rd = lo_Cmd.ExecuteReader
        Try
            lo_Rd.Read()

            mi_Id = 0 'its a new row
            mi_IdPy = 0 'needs to be set by the payroll
            mi_IdCoInc = lo_Rd!IdCoInc
            me_Calculation = lo_Rd!Calculation
            mc_Hours = 0
            mc_Rate = lo_Rd!Rate
            mc_Basis = lo_Rd!Basis
            ' Seeds Amount from Basis by calculation type. Salary divides Basis by the numeric value
            ' of ae_Frequency, e.g. Basis 52000 and a frequency value of 26 give 2000. Any other type
            ' starts at 0.
            Select Case me_Calculation
                Case RenbeTix.Support.cEnum.IncCalculation.Salary
                    mc_Amount = mc_Basis / ae_Frequency
                Case RenbeTix.Support.cEnum.IncCalculation.Variable
                    mc_Amount = mc_Basis
                Case RenbeTix.Support.cEnum.IncCalculation.Fixed
                    mc_Amount = mc_Basis
                Case RenbeTix.Support.cEnum.IncCalculation.HoursAndAmount
                    ' For HoursAndAmount the Rate column holds the hours, so Hours is taken from it
                    ' while Basis is the amount.
                    mc_Hours = mc_Rate
                    mc_Amount = mc_Basis
                Case Else
                    mc_Amount = 0
            End Select
            ms_Flags = lo_Rd!Flags
            ms_Title = lo_Rd!Title
            ms_Abbreviation = lo_Rd!Abbreviation
            me_Anchor = lo_Rd!Anchor

            mi_IdCoLv = lo_Rd!IdCoLv
            mi_ListPosition = lo_Rd!ListPosition
            me_ReportCode = lo_Rd!ReportCode
            ' Any non-zero result of masking ReportCode with the NonMonetary bit converts to True.
            mb_NonMonetary = (me_ReportCode And RenbeTix.Support.cEnum.ReportCode.NonMonetary)
            mi_Index = 0

        Finally
            lo_Rd.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Reloads a saved line by its aPyInc Id. Hours, Rate, Amount and NonMonetary are read as
    ''' stored, not recomputed from the calculation type. Index is left at 0.
    ''' </summary>
    Public Sub New(ByVal ai_Id As Integer)

        'Added Report to command so that special paycheck amounts can be placed
        'Added IdCoLv

        Dim lo_Cmd As OleDb.OleDbCommand
        Dim lo_Rd As OleDb.OleDbDataReader

        lo_Cmd = New OleDb.OleDbCommand
        lo_Cmd.Connection = AppState.Company.Connection
        lo_Cmd.CommandText = "SELECT IdCoLv, Title, Abbreviation, Anchor, ListPosition, ReportCode, aPyInc.Id, aPyInc.IdPy, " & _
            "aPyInc.IdCoInc, aPyInc.Calculation, aPyInc.NonMonetary, aPyInc.Hours, aPyInc.Rate, aPyInc.Amount, " & _
            "aPyInc.Basis, aPyInc.Flags FROM aCoInc LEFT JOIN aPyInc ON aCoInc.Id = aPyInc.IdCoInc " & _
            "WHERE aPyInc.Id = ? ORDER BY ListPosition"
        lo_Cmd.Parameters.AddWithValue("@Id", ai_Id)
        lo_Rd = lo_Cmd.ExecuteReader
        Try
            lo_Rd.Read()

            mi_Id = lo_Rd!Id
            mi_IdPy = lo_Rd!IdPy
            mi_IdCoInc = lo_Rd!IdCoInc
            me_Calculation = lo_Rd!Calculation
            mb_NonMonetary = lo_Rd!NonMonetary
            mc_Hours = lo_Rd!Hours
            mc_Rate = lo_Rd!Rate
            mc_Basis = lo_Rd!Basis
            mc_Amount = lo_Rd!Amount
            ms_Flags = lo_Rd!Flags
            ms_Title = lo_Rd!Title
            ms_Abbreviation = lo_Rd!Abbreviation
            me_Anchor = lo_Rd!Anchor

            mi_IdCoLv = lo_Rd!IdCoLv
            mi_ListPosition = lo_Rd!ListPosition
            me_ReportCode = lo_Rd!ReportCode

        Finally
            lo_Rd.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Builds a new line straight from the company earning type, so Rate and Basis come from aCoInc
    ''' rather than from the employee's own aEmInc values.
    ''' </summary>
    Public Sub New(ByVal ai_IdCoInc As Integer, ByVal ai_IdPy As Integer, ByVal ae_Frequency As RenbeTix.Support.cEnum.Frequency)

        'Added Report to command so that special paycheck amounts can be placed
        'Added IdCoLv

        Dim lo_Cmd As New OleDb.OleDbCommand
        Dim lo_Rd As OleDb.OleDbDataReader

        lo_Cmd.Connection = AppState.Company.Connection

        lo_Cmd.CommandText = "SELECT * FROM aCoInc WHERE Id = ?"
        lo_Cmd.Parameters.AddWithValue("@Id", ai_IdCoInc)
        lo_Rd = lo_Cmd.ExecuteReader
        Try
            lo_Rd.Read()

            mi_Id = 0 'its a new row
            mi_IdPy = ai_IdPy
            mi_IdCoInc = lo_Rd!Id
            me_Calculation = lo_Rd!Calculation
            me_ReportCode = lo_Rd!ReportCode
            ' The explicit comparison yields True only when the NonMonetary bit is set in ReportCode.
            mb_NonMonetary = (me_ReportCode And RenbeTix.Support.cEnum.ReportCode.NonMonetary) = RenbeTix.Support.cEnum.ReportCode.NonMonetary
            mc_Hours = 0
            mc_Rate = lo_Rd!Rate
            mc_Basis = lo_Rd!Basis
            mc_Amount = 0
            ms_Flags = lo_Rd!Flags
            mi_IdCoLv = lo_Rd!IdCoLv
            ms_Title = lo_Rd!Title
            ms_Abbreviation = lo_Rd!Abbreviation
            me_Anchor = lo_Rd!Anchor

            mi_ListPosition = 1000 'just put at end

            ' There is no Case Else here; any calculation not listed keeps the Amount of 0 set above.
            Select Case me_Calculation
                Case RenbeTix.Support.cEnum.IncCalculation.Variable
                    mc_Amount = mc_Basis
                Case RenbeTix.Support.cEnum.IncCalculation.Fixed
                    mc_Amount = mc_Basis
                Case RenbeTix.Support.cEnum.IncCalculation.HoursAndAmount
                    mc_Amount = mc_Basis
                    mc_Hours = mc_Rate
                Case RenbeTix.Support.cEnum.IncCalculation.Salary
                    mc_Amount = mc_Basis / ae_Frequency
            End Select

        Finally
            lo_Rd.Close()
        End Try

        lo_Cmd = Nothing
        lo_Rd = Nothing

    End Sub

    ''' <summary>
    ''' Inserts a row when Id is 0, otherwise updates the row with this Id. Only the pay-run columns
    ''' are written. After an insert, Id holds the new key, so a later Save updates instead of
    ''' inserting again.
    ''' </summary>
    Public Sub Save()

        'Added Report to command so that special paycheck amounts can be placed

        Dim lo_Cmd As OleDb.OleDbCommand
        Dim lo_Da As OleDb.OleDbDataAdapter
        Dim lo_Cb As OleDb.OleDbCommandBuilder
        Dim lo_Dr As DataRow
        Dim lo_Dt As DataTable

        lo_Cmd = New OleDb.OleDbCommand
        lo_Cmd.Connection = AppState.Company.Connection

        ' When Id is 0 this matches no row and only gives the command builder the table schema.
        lo_Cmd.CommandText = "SELECT TOP 1 * FROM aPyInc WHERE Id = ?"
        lo_Cmd.Parameters.AddWithValue("@Id", mi_Id)
        lo_Da = New OleDb.OleDbDataAdapter
        lo_Da.SelectCommand = lo_Cmd
        lo_Cb = New OleDb.OleDbCommandBuilder(lo_Da)

        lo_Dt = New DataTable
        lo_Da.Fill(lo_Dt)

        If (mi_Id = 0) Then
            lo_Dr = lo_Dt.NewRow

        Else
            lo_Dr = lo_Dt.Rows(0)
        End If

        lo_Dr("IdPy") = mi_IdPy
        lo_Dr("IdCoInc") = mi_IdCoInc
        lo_Dr("Calculation") = me_Calculation
        lo_Dr("NonMonetary") = mb_NonMonetary
        lo_Dr("Hours") = mc_Hours
        lo_Dr("Rate") = mc_Rate
        lo_Dr("Basis") = mc_Basis
        lo_Dr("Amount") = mc_Amount
        lo_Dr("Flags") = ms_Flags

        If mi_Id = 0 Then
            lo_Dt.Rows.Add(lo_Dr)
        End If
        lo_Da.Update(lo_Dt)

        ' @@IDENTITY returns the last autonumber made on this connection, so it runs on the same
        ' connection right after Update.
        If (mi_Id = 0) Then
            lo_Cmd.Parameters.Clear()
            lo_Cmd.CommandText = "SELECT @@IDENTITY AS IdNew FROM aPyInc"
            mi_Id = lo_Cmd.ExecuteScalar
        End If

    End Sub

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

    Public Property IdCoInc() As Integer
        Get
            Return mi_IdCoInc
        End Get
        Set(ByVal Value As Integer)
            mi_IdCoInc = Value
        End Set
    End Property

    Public Property Calculation() As RenbeTix.Support.cEnum.IncCalculation
        Get
            Return me_Calculation
        End Get
        Set(ByVal Value As RenbeTix.Support.cEnum.IncCalculation)
            me_Calculation = Value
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

    Public Property Flags() As String
        Get
            Return ms_Flags
        End Get
        Set(ByVal Value As String)
            ms_Flags = Value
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

    Public ReadOnly Property Anchor() As RenbeTix.Support.cEnum.IncAnchor
        Get
            Return me_Anchor
        End Get
    End Property

    Public ReadOnly Property IdCoLv() As Integer
        Get
            Return mi_IdCoLv
        End Get
    End Property

    Public ReadOnly Property ListPosition() As Integer
        Get
            Return mi_ListPosition
        End Get
    End Property

    Public ReadOnly Property ReportCode() As RenbeTix.Support.cEnum.ReportCode
        Get
            Return me_ReportCode
        End Get
    End Property

    ''' <summary>
    ''' Position of this line in the caller's list. It is not saved and is 0 after loading.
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
End Namespace
