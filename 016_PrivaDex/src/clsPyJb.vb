''' <summary>
''' Represents one job allocation of a payroll: the aPyJb row that ties a payroll to three job level
''' keys, IdJ1, IdJ2 and IdJ3, together with an ordered list of clsPyJbInc income lines. The lines
''' come from one of three sources: an employee's income setup for a new allocation, the saved
''' aPyJbInc rows for an existing one, or a copy of another clsPyJb. Calculate then fills line
''' amounts and the two totals from hours and rates. Save writes the job row first, so that its key
''' can be given to every income line before each line saves itself.
''' </summary>
Friend Class clsPyJb
    'mo_ is used for an object
    'ms_ is used for a string
    'mi_ is used for an integer
    Private mi_Id As Integer            ' the ID for this employee job record in the database
    Private mi_IdPy As Integer          ' the ID of the payroll record for this inc
    Private mi_IdJ1 As Integer          ' the ID of the division that you want to pay to
    Private mi_IdJ2 As Integer          ' the ID of the department that you want to pay to
    Private mi_IdJ3 As Integer          ' the ID of the project that you want to pay to

    Private mo_JbIncAL As New ArrayList ' a collection of incs for this job
    Private mi_Index As Integer         ' the index with in the jobs collection

    ''' <summary>
    ''' Title or abbreviation from aJ1, set by the loading constructor according to its flag and by
    ''' the copy constructor; left Nothing by the other two constructors.
    ''' </summary>
    Private ms_J1Title As String
    Private ms_J2Title As String        ' the title of the department that this employee inc will be paid to
    Private ms_J3Title As String        ' the title of the project that this employee inc will be paid to
    ''' <summary>
    ''' Both totals are filled only by Calculate and stay 0 after any constructor until it runs.
    ''' </summary>
    Private mc_TotalHours As Decimal
    Private mc_TotalAmount As Decimal

    ''' <summary>
    ''' Builds a new, unsaved allocation for payroll ai_IdPy. The job keys come from the employee's
    ''' aEm row. Then one income line is added per aEmInc row, in the company's ListPosition order.
    ''' Index is numbered from 1, and hours start at 0 except for HoursAndAmount lines.
    ''' </summary>
    Public Sub New(ByVal ai_IdPy As Integer, ByVal ai_IdEm As Integer, ByVal ae_Frequency As RenbeTix.Support.cEnum.Frequency)

        Dim lo_Cmd As New OleDb.OleDbCommand
        Dim lo_Rd As OleDb.OleDbDataReader

        lo_Cmd.Connection = go_Company.Connection

        'Get aEm IDs
        lo_Cmd.CommandText = "SELECT IdJ1, IdJ2, IdJ3 FROM aEm WHERE Id = ?"
        lo_Cmd.Parameters.AddWithValue("@Id", ai_IdEm)
        lo_Rd = lo_Cmd.ExecuteReader
        Try
            lo_Rd.Read()

            mi_Id = 0 ' new row
            mi_IdPy = ai_IdPy
            mi_IdJ1 = lo_Rd!IdJ1
            mi_IdJ2 = lo_Rd!IdJ2
            mi_IdJ3 = lo_Rd!IdJ3
        Finally
            lo_Rd.Close()
        End Try

        'Get employee incs
        mo_JbIncAL.Clear()
        ' OleDb parameters are positional, so the earlier @Id must be cleared before the command
        ' is reused.
        lo_Cmd.Parameters.Clear()
        lo_Cmd.CommandText = "SELECT aCoInc.Title, aCoInc.Abbreviation, aCoInc.Anchor, aEmInc.IdCoInc, aEmInc.Calculation, aEmInc.Rate, aEmInc.Basis FROM aCoInc INNER JOIN aEmInc ON aCoInc.Id = aEmInc.IdCoInc" & _
                " WHERE aEmInc.IdEm = ? ORDER BY aCoInc.ListPosition"
        lo_Cmd.Parameters.AddWithValue("@IdEm", ai_IdEm)
        lo_Rd = lo_Cmd.ExecuteReader

        Try
            ' add the other lines
            Dim li_Loop As Integer
            li_Loop = 0

            Dim lo_PyJbInc As clsPyJbInc

            Do While lo_Rd.Read

                li_Loop = li_Loop + 1

                lo_PyJbInc = New clsPyJbInc

                lo_PyJbInc.Id = 0
                lo_PyJbInc.Title = lo_Rd!Title
                lo_PyJbInc.Abbreviation = lo_Rd!Abbreviation
                lo_PyJbInc.IdCoInc = lo_Rd!IdCoInc
                lo_PyJbInc.Anchor = lo_Rd!Anchor
                lo_PyJbInc.Hours = 0
                lo_PyJbInc.Rate = lo_Rd!Rate
                lo_PyJbInc.Calculation = lo_Rd!Calculation
                Select Case lo_PyJbInc.Calculation
                    Case RenbeTix.Support.cEnum.IncCalculation.Variable
                        lo_PyJbInc.Amount = lo_Rd!Basis
                    Case RenbeTix.Support.cEnum.IncCalculation.Fixed
                        lo_PyJbInc.Amount = lo_Rd!Basis
                    ' These kinds get their Amount from hours times rate in Calculate, so they
                    ' start at 0.
                    Case RenbeTix.Support.cEnum.IncCalculation.Hourly, RenbeTix.Support.cEnum.IncCalculation.Piece, RenbeTix.Support.cEnum.IncCalculation.PercentOfSales, _
                            RenbeTix.Support.cEnum.IncCalculation.HourlyNoCount
                        lo_PyJbInc.Amount = 0
                    Case RenbeTix.Support.cEnum.IncCalculation.Salary
                        ' CDec turns the raw field into a Decimal before dividing: Basis 26000
                        ' with a frequency value of 26 gives 1000.
                        lo_PyJbInc.Amount = CDec(lo_Rd!Basis) / ae_Frequency
                    Case RenbeTix.Support.cEnum.IncCalculation.HoursAndAmount
                        ' As in clsPyInc, the stored Rate is taken as the hours for
                        ' HoursAndAmount.
                        lo_PyJbInc.Hours = lo_Rd!Rate
                        lo_PyJbInc.Amount = lo_Rd!Basis
                End Select
                lo_PyJbInc.Index = li_Loop

                mo_JbIncAL.Add(lo_PyJbInc)
            Loop
        Finally
            lo_Rd.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Loads a saved allocation by its aPyJb Id. It then looks up the three job level names, as
    ''' abbreviations when ab_GetAbbreviations is True and as titles otherwise. Finally it loads
    ''' each aPyJbInc line through clsPyJbInc, passing the same flag on. Index counts from 1 in the
    ''' order the rows come back; this query has no ORDER BY.
    ''' </summary>
    Public Sub New(ByVal ai_Id As Integer, ByVal ab_GetAbbreviations As Boolean)

        Dim lo_Cmd As New OleDb.OleDbCommand
        Dim lo_Da As OleDb.OleDbDataAdapter
        Dim lo_Rd As OleDb.OleDbDataReader

        lo_Cmd.Connection = go_Company.Connection

        lo_Cmd.CommandText = "SELECT * FROM aPyJb WHERE Id = ?"
        lo_Cmd.Parameters.AddWithValue("@Id", ai_Id)

        lo_Rd = lo_Cmd.ExecuteReader
        lo_Rd.Read()

        mi_Id = ai_Id
        mi_IdPy = lo_Rd!IdPy
        mi_IdJ1 = lo_Rd!IdJ1
        mi_IdJ2 = lo_Rd!IdJ2
        mi_IdJ3 = lo_Rd!IdJ3
        lo_Rd.Close()

        'Get title or abbreviation for c1, c2, and c3

        If ab_GetAbbreviations Then
            lo_Cmd.Parameters.Clear()
            lo_Cmd.CommandText = "SELECT Abbreviation FROM aJ1 WHERE Id = ?"
            lo_Cmd.Parameters.AddWithValue("@Id", mi_IdJ1)
            ' ExecuteScalar returns the first column of the first row, or Nothing when no row has
            ' that key.
            ms_J1Title = lo_Cmd.ExecuteScalar

            lo_Cmd.Parameters.Clear()
            lo_Cmd.CommandText = "SELECT Abbreviation FROM aJ2 WHERE Id = ?"
            lo_Cmd.Parameters.AddWithValue("@Id", mi_IdJ2)
            ms_J2Title = lo_Cmd.ExecuteScalar

            lo_Cmd.Parameters.Clear()
            lo_Cmd.CommandText = "SELECT Abbreviation FROM aJ3 WHERE Id = ?"
            lo_Cmd.Parameters.AddWithValue("@Id", mi_IdJ3)
            ms_J3Title = lo_Cmd.ExecuteScalar
        Else

            lo_Cmd.Parameters.Clear()
            lo_Cmd.CommandText = "SELECT Title FROM aJ1 WHERE Id = ?"
            lo_Cmd.Parameters.AddWithValue("@Id", mi_IdJ1)
            ms_J1Title = lo_Cmd.ExecuteScalar

            lo_Cmd.Parameters.Clear()
            lo_Cmd.CommandText = "SELECT Title FROM aJ2 WHERE Id = ?"
            lo_Cmd.Parameters.AddWithValue("@Id", mi_IdJ2)
            ms_J2Title = lo_Cmd.ExecuteScalar

            lo_Cmd.Parameters.Clear()
            lo_Cmd.CommandText = "SELECT Title FROM aJ3 WHERE Id = ?"
            lo_Cmd.Parameters.AddWithValue("@Id", mi_IdJ3)
            ms_J3Title = lo_Cmd.ExecuteScalar
        End If

        lo_Da = New OleDb.OleDbDataAdapter
        'Get the Ids of the incs in this pyjb
        lo_Cmd.Parameters.Clear()
        lo_Cmd.CommandText = "SELECT Id FROM aPyJbInc WHERE IdPyJb = ?"
        lo_Cmd.Parameters.AddWithValue("@IdPyJb", ai_Id)
        lo_Da.SelectCommand = lo_Cmd

        Dim lo_PyJbInc As clsPyJbInc
        Dim lo_Dt As DataTable
        Dim lo_Dr As DataRow
        Dim li_Index As Integer

        lo_Dt = New DataTable
        lo_Da.Fill(lo_Dt)

        li_Index = 0
        For Each lo_Dr In lo_Dt.Rows
            li_Index = li_Index + 1
            lo_PyJbInc = New clsPyJbInc(lo_Dr!Id, ab_GetAbbreviations)
            lo_PyJbInc.Index = li_Index
            mo_JbIncAL.Add(lo_PyJbInc)

        Next


    End Sub

    ''' <summary>
    ''' Each income line goes through clsPyJbInc's copy constructor, so the copy holds new line
    ''' objects rather than the source's. Ids are copied but the totals are not, so call Calculate
    ''' before reading TotalAmount or TotalHours.
    ''' </summary>
    Public Sub New(ByVal ao_PyJb As clsPyJb)

        Dim lo_PyJbInc As clsPyJbInc

        mi_Id = ao_PyJb.Id
        mi_IdPy = ao_PyJb.IdPy
        mi_IdJ1 = ao_PyJb.IdJ1
        mi_IdJ2 = ao_PyJb.IdJ2
        mi_IdJ3 = ao_PyJb.IdJ3
        mi_Index = ao_PyJb.Index
        ms_J1Title = ao_PyJb.J1Title
        ms_J2Title = ao_PyJb.J2Title
        ms_J3Title = ao_PyJb.J3Title

        For Each lo_PyJbInc In ao_PyJb.JbIncAL
            mo_JbIncAL.Add(New clsPyJbInc(lo_PyJbInc))
        Next

    End Sub

    ''' <summary>
    ''' Empty allocation with all keys at 0, so Save will insert it as a new row.
    ''' </summary>
    Public Sub New()

        mi_Id = 0
        mi_IdPy = 0
        mi_IdJ1 = 0
        mi_IdJ2 = 0
        mi_IdJ3 = 0
        mo_JbIncAL = New ArrayList

    End Sub

    ''' <summary>
    ''' Recomputes Amount for hour-, piece- and sales-based lines, rounds every line to a cent and
    ''' rebuilds both totals. For example, 8 hours at a rate of 15.50 gives 124.00. A PercentOfSales
    ''' line with 2000 in Hours and a Rate of 5 gives 2000 × 5 / 100 = 100.00. Other kinds keep the
    ''' Amount they already hold and add nothing to TotalHours.
    ''' </summary>
    Public Sub Calculate()

        Dim lo_JbInc As clsPyJbInc

        ' The totals are reset first, so calling Calculate again does not accumulate.
        mc_TotalAmount = 0
        mc_TotalHours = 0

        For Each lo_JbInc In mo_JbIncAL
            Select Case lo_JbInc.Calculation
                Case RenbeTix.Support.cEnum.IncCalculation.Hourly, RenbeTix.Support.cEnum.IncCalculation.Piece, _
                        RenbeTix.Support.cEnum.IncCalculation.HourlyNoCount
                    lo_JbInc.Amount = lo_JbInc.Hours * lo_JbInc.Rate
                    mc_TotalHours = mc_TotalHours + lo_JbInc.Hours
                Case RenbeTix.Support.cEnum.IncCalculation.PercentOfSales
                    lo_JbInc.Amount = (lo_JbInc.Hours * lo_JbInc.Rate) / 100
                    mc_TotalHours = mc_TotalHours + lo_JbInc.Hours
            End Select
            ' round amounts to the nearest cent
            lo_JbInc.Amount = RenbeTix.Support.cGen.Round(lo_JbInc.Amount, RenbeTix.Support.cEnum.Round.OneCent)
            ' TotalAmount sums the rounded amounts of every line, whatever its calculation type.
            mc_TotalAmount = mc_TotalAmount + lo_JbInc.Amount
        Next

    End Sub

    ''' <summary>
    ''' Saves the job row, then every income line. The job row must be stored first, because a new
    ''' row's key is known only after the insert and each line needs it in IdPyJb. Any exception is
    ''' rethrown unchanged.
    ''' </summary>
    Public Sub Save()

        Dim lo_Da As New OleDb.OleDbDataAdapter
        Dim lo_Cb As New OleDb.OleDbCommandBuilder

        Try
            Dim lo_Cmd As OleDb.OleDbCommand
            Dim lo_JbInc As clsPyJbInc

            'Save the job line
            Dim ls_SQL As String = "SELECT TOP 1 * FROM aPyJb WHERE Id = ?"

            lo_Da.SelectCommand = New OleDb.OleDbCommand(ls_SQL, go_Company.Connection)
            lo_Da.SelectCommand.Parameters.AddWithValue("@Id", mi_Id)
            lo_Cb = New OleDb.OleDbCommandBuilder(lo_Da)
            Dim lo_Dt As New DataTable
            lo_Da.Fill(lo_Dt)
            Dim lo_Dr As DataRow
            ' For a new job row every line Id is reset to 0, so each line is inserted as a new row
            ' under it, even if it held the Id of an earlier saved line.
            If (mi_Id = 0) Then
                lo_Dr = lo_Dt.NewRow
                'Reset the ids of all the incs
                For Each lo_JbInc In JbIncAL
                    lo_JbInc.Id = 0
                Next
            Else
                lo_Dr = lo_Dt.Rows(0)
            End If

            lo_Dr("IdPy") = mi_IdPy
            lo_Dr("IdJ1") = mi_IdJ1
            lo_Dr("IdJ2") = mi_IdJ2
            lo_Dr("IdJ3") = mi_IdJ3

            If mi_Id = 0 Then lo_Dt.Rows.Add(lo_Dr)
            lo_Da.Update(lo_Dt)

            If (mi_Id = 0) Then
                'This was a new row so we need to get the new auto number
                ls_SQL = "SELECT @@IDENTITY AS IdNew FROM aPyJb"
                lo_Cmd = New OleDb.OleDbCommand(ls_SQL, go_Company.Connection)
                mi_Id = lo_Cmd.ExecuteScalar
            End If

            'Save incs
            For Each lo_JbInc In JbIncAL
                ' Each line is linked to this row's key just before it saves itself.
                lo_JbInc.IdPyJb = mi_Id
                lo_JbInc.Save()
            Next

        Catch ex As Exception
            Throw
        End Try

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

    Public Property IdJ1() As Integer
        Get
            Return mi_IdJ1
        End Get
        Set(ByVal Value As Integer)
            mi_IdJ1 = Value
        End Set
    End Property

    Public Property IdJ2() As Integer
        Get
            Return mi_IdJ2
        End Get
        Set(ByVal Value As Integer)
            mi_IdJ2 = Value
        End Set
    End Property

    Public Property IdJ3() As Integer
        Get
            Return mi_IdJ3
        End Get
        Set(ByVal Value As Integer)
            mi_IdJ3 = Value
        End Set
    End Property

    ''' <summary>
    ''' Setting this replaces the whole list; Calculate and Save work on whatever list is held at
    ''' the time they run.
    ''' </summary>
    Public Property JbIncAL() As ArrayList
        Get
            Return mo_JbIncAL
        End Get
        Set(ByVal Value As ArrayList)
            mo_JbIncAL = Value
        End Set
    End Property

    Public Property Index() As Integer
        Get
            Return mi_Index
        End Get
        Set(ByVal Value As Integer)
            mi_Index = Value
        End Set
    End Property

    Public Property J1Title() As String
        Get
            Return ms_J1Title
        End Get
        Set(ByVal Value As String)
            ms_J1Title = Value
        End Set
    End Property

    Public Property J2Title() As String
        Get
            Return ms_J2Title
        End Get
        Set(ByVal Value As String)
            ms_J2Title = Value
        End Set
    End Property

    Public Property J3Title() As String
        Get
            Return ms_J3Title
        End Get
        Set(ByVal Value As String)
            ms_J3Title = Value
        End Set
    End Property

    ''' <summary>
    ''' Valid only after Calculate, and it reflects the lines as they were at that call.
    ''' </summary>
    Public ReadOnly Property TotalAmount() As Decimal
        Get
            Return mc_TotalAmount
        End Get
    End Property

    Public ReadOnly Property TotalHours() As Decimal
        Get
            Return mc_TotalHours
        End Get
    End Property

End Class
