' Holds one leave line for payroll: a leave type with its rate, amount, dates, calculation and
' balance limits, loaded from the company database over the shared AppState connection. One
' constructor builds a new, unsaved entry from an employee leave record and picks the earn or use
' settings. Another reloads a stored payroll entry for one employee, and the empty one leaves
' every field at its default. Save writes only the payroll columns back. It inserts when Id is
' zero and then reads the new identity, so later calls update the same row.
Namespace Reports
Class LeavePolicy

#Region " Member Variables "

    ''' <summary>
    ''' Zero marks an entry not yet stored; Save inserts for zero and then replaces it with the new
    ''' identity.
    ''' </summary>
    Private mi_Id As Integer
    Private mi_IdPy As Integer
    Private mi_IdCoLv As Integer
    Private me_UseEarn As RenbeTix.Support.cEnum.LvUseEarn
    Private mi_AnnualUpdate As Integer
    Private md_Rate As Decimal
    Private md_Amount As Decimal
    ''' <summary>
    ''' Snapshot of Amount as loaded by the payroll-entry constructor; later changes to Amount do
    ''' not touch it, and the other constructors leave it at zero.
    ''' </summary>
    Private md_AmountInitial As Decimal
    Private mt_BeginDate As DateTime
    Private mt_EndDate As DateTime
    Private ms_Title As String
    Private ms_Abbreviation As String
    Private mi_ListOrder As Integer
    Private me_Anchor As RenbeTix.Support.cEnum.LvAnchor
    Private mi_Calculation As Integer
    Private mb_OvertimeFlag As Boolean
    Private md_BeginningBalance As Decimal
    Private md_MaxBalance As Decimal
    ''' <summary>
    ''' Not loaded or saved here; it is only set and read through Index.
    ''' </summary>
    Private mi_Index As Integer

#End Region

#Region " Constructing Methods "

    ''' <summary>
    ''' Builds a new, unsaved entry from the employee leave record ai_IdEmLv. Id, IdPy, AnnualUpdate
    ''' and Amount stay zero, so Save will insert it.
    ''' </summary>
    Public Sub New(ByVal ai_IdEmLv As Integer, ByVal ae_UseEarn As RenbeTix.Support.cEnum.LvUseEarn)

        Dim ac_Cms As New OleDb.OleDbCommand
        Dim ac_Rd As OleDb.OleDbDataReader

        ac_Cms.Connection = AppState.Company.Connection

        ' The WHERE test on aEmLv.Id keeps only rows where the join found an employee leave
        ' record, so only the matching record's leave type comes back.
        ac_Cms.CommandText = "SELECT Title, Abbreviation, Anchor, EarnCalculation, UseCalculation, " &
                             "ListPosition, OvertimeFlag, aEmLv.IdCoLv, aEmLv.Rate, AccrueDate, BeginningBalance, MaxBalance " &
                             "FROM aCoLv LEFT JOIN aEmLv ON aCoLv.Id = aEmLv.IdCoLv WHERE aEmLv.Id = ?" &
                             " ORDER BY ListPosition"
        ac_Cms.Parameters.AddWithValue("@IdEmLv", ai_IdEmLv)

        ac_Rd = ac_Cms.ExecuteReader
        Try
            ' The Read result is not checked; with no matching row the Item reads below throw, and
            ' the Finally still closes the reader.
            ac_Rd.Read()

            mi_Id = 0                                       'Id
            mi_IdPy = 0                                     'IdPy
            mi_IdCoLv = ac_Rd.Item("IdCoLv")
            me_UseEarn = ae_UseEarn
            mi_AnnualUpdate = 0                             'AnnualUpdate
            md_Rate = ac_Rd.Item("Rate")
            ' Only an earn entry takes its begin date from the accrual date; a use entry gets the
            ' same fixed date as EndDate.
            If me_UseEarn = RenbeTix.Support.cEnum.LvUseEarn.ucc_Earn Then
                mt_BeginDate = ac_Rd.Item("AccrueDate")     'BeginDate
            Else
                mt_BeginDate = #1/1/1753#
            End If
            mt_EndDate = #1/1/1753#                         'EndDate
            ms_Title = ac_Rd.Item("Title")
            ms_Abbreviation = ac_Rd.Item("Abbreviation")
            me_Anchor = ac_Rd.Item("Anchor")
            mi_ListOrder = ac_Rd.Item("ListPosition")       'ListOder
            mb_OvertimeFlag = ac_Rd.Item("OvertimeFlag")
            ' The leave type keeps separate earn and use calculations. The one that matches
            ' ae_UseEarn becomes this entry's Calculation, so a use entry of the same type can
            ' differ from its earn entry.
            If me_UseEarn = RenbeTix.Support.cEnum.LvUseEarn.ucc_Earn Then
                mi_Calculation = ac_Rd.Item("EarnCalculation")  'Calculaion
            Else
                mi_Calculation = ac_Rd.Item("UseCalculation")   'Calculaion
            End If
            md_BeginningBalance = ac_Rd.Item("BeginningBalance")    'BeginningBalance
            md_MaxBalance = ac_Rd.Item("MaxBalance")                'MaxBalance
        Finally
            ac_Rd.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Loads a stored payroll entry for one employee. The inner joins mean the row needs a matching
    ''' leave type and an employee leave record for that type; with none, or with a null column, the
    ''' load fails and the error is passed on to the caller.
    ''' </summary>
    Public Sub New(ByVal ai_Id As Integer, ByVal ai_IdEm As Integer)
        Dim ac_Cms As OleDb.OleDbCommand
        ' Starts as Nothing so the Finally can tell whether ExecuteReader ever returned a reader.
        Dim ac_Rd As OleDb.OleDbDataReader = Nothing

        Try

            ac_Cms = New OleDb.OleDbCommand
            ac_Cms.Connection = AppState.Company.Connection


            ac_Cms.CommandText = "SELECT Title, Anchor, ListPosition, " &
                                 "OvertimeFlag, aPyLv.Id, aPyLv.IdPy, aPyLv.IdCoLv, " &
                                 "aPyLv.UseEarn, aPyLv.Calculation, aPyLv.AnnualUpdate," &
                                 "aPyLv.Rate, aPyLv.Amount, aPyLv.BeginDate, aPyLv.EndDate, " &
                                 "aEmLv.BeginningBalance, aEmLv.MaxBalance " &
                                 "FROM (aCoLv INNER JOIN aEmLv ON aCoLv.Id = aEmLv.IdCoLv) " &
                                 "INNER JOIN aPyLv ON aCoLv.Id = aPyLv.IdCoLv " &
                                 "WHERE aPyLv.Id = ? AND aEmLv.IdEm = ? " &
                                 "ORDER BY ListPosition"
            ac_Cms.Parameters.AddWithValue("@Id", ai_Id)
            ac_Cms.Parameters.AddWithValue("@IdEm", ai_IdEm)

            ac_Rd = ac_Cms.ExecuteReader
            ac_Rd.Read()

            ' Fields are set through the properties here, which only assign the backing fields;
            ' Abbreviation is not in this query and stays Nothing.
            Id = ac_Rd.Item("Id")
            IdPy = ac_Rd.Item("IdPy")
            IdCoLv = ac_Rd.Item("IdCoLv")
            UseEarn = ac_Rd.Item("UseEarn")                      'UseEarn
            Calculation = ac_Rd.Item("Calculation")              'Calculaion
            AnnualUpdate = ac_Rd.Item("AnnualUpdate")            'AnnualUpdate
            Rate = ac_Rd.Item("Rate")                            'Rate
            Amount = ac_Rd.Item("Amount")                        'Amount
            ' Captured after Amount so that AmountInitial keeps the stored value while callers
            ' edit Amount.
            Me.md_AmountInitial = Amount                         'CurrentBalance
            BeginDate = ac_Rd.Item("BeginDate")                  'BeginDate
            EndDate = ac_Rd.Item("EndDate")                      'EndDate
            Title = ac_Rd.Item("Title")                          'Title
            me_Anchor = ac_Rd.Item("Anchor")
            mi_ListOrder = ac_Rd.Item("ListPosition")            'ListOder
            mb_OvertimeFlag = ac_Rd.Item("OvertimeFlag")
            md_BeginningBalance = ac_Rd.Item("BeginningBalance") 'BeginningBalance
            md_MaxBalance = ac_Rd.Item("MaxBalance")             'MaxBalance
        Catch ex As Exception
            ' Rethrows the same exception unchanged, after the Finally closes the reader.
            Throw
        Finally
            If ac_Rd IsNot Nothing Then ac_Rd.Close()
        End Try

    End Sub

    Public Sub New()

    End Sub

    ''' <summary>
    ''' Writes IdPy, IdCoLv, UseEarn, Calculation, AnnualUpdate, Rate, Amount and both dates to
    ''' aPyLv. Title, anchor, list order, overtime flag and balances are not stored here.
    ''' </summary>
    Public Sub Save()
        Dim ac_Cms As New OleDb.OleDbCommand
        ac_Cms.Connection = AppState.Company.Connection
        ' For Id 0 this returns no rows but still gives the table its columns, which NewRow and
        ' the command builder rely on.
        ac_Cms.CommandText = "SELECT TOP 1 * FROM aPyLv WHERE Id = ?"
        ac_Cms.Parameters.AddWithValue("@Id", mi_Id)
        Dim ac_Da As New OleDb.OleDbDataAdapter
        ac_Da.SelectCommand = ac_Cms
        ' The builder derives the INSERT or UPDATE from this single-table select when Update runs.
        Dim ac_Cb As New OleDb.OleDbCommandBuilder(ac_Da)
        Dim ar_Dr As DataRow
        Dim ar_Dt As New DataTable
        ac_Da.Fill(ar_Dt)

        If mi_Id = 0 Then
            ar_Dr = ar_Dt.NewRow
        Else
            ' A nonzero Id must still have its row; with no row, Rows(0) throws before anything is
            ' written.
            ar_Dr = ar_Dt.Rows(0)
        End If


        ar_Dr("IdPy") = mi_IdPy
        ar_Dr("IdCoLv") = mi_IdCoLv
        ar_Dr("UseEarn") = me_UseEarn
        ar_Dr("Calculation") = mi_Calculation
        ar_Dr("AnnualUpdate") = mi_AnnualUpdate
        ar_Dr("Rate") = md_Rate
        ar_Dr("Amount") = md_Amount
        ar_Dr("BeginDate") = mt_BeginDate
        ar_Dr("EndDate") = mt_EndDate

        If mi_Id = 0 Then
            ar_Dt.Rows.Add(ar_Dr)
        End If

        ' Sends one insert for a new row, or one update for a changed existing row.
        ac_Da.Update(ar_Dt)

        If mi_Id = 0 Then
            ac_Cms.Parameters.Clear()
            ' Reads the identity on the same connection right after the insert. Example: a new
            ' entry saved once gets, say, Id 57, so a second Save selects row 57 and updates it
            ' instead of inserting again.
            ac_Cms.CommandText = "SELECT @@IDENTITY AS IdNew FROM aPyLv"
            mi_Id = ac_Cms.ExecuteScalar
        End If
    End Sub

#End Region

#Region " Class Properties"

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

    Public Property IdCoLv() As Integer
        Get
            Return mi_IdCoLv
        End Get
        Set(ByVal Value As Integer)
            mi_IdCoLv = Value
        End Set
    End Property

    Public Property UseEarn() As RenbeTix.Support.cEnum.LvUseEarn
        Get
            Return me_UseEarn
        End Get
        Set(ByVal Value As RenbeTix.Support.cEnum.LvUseEarn)
            me_UseEarn = Value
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

    Public ReadOnly Property Abbreviation() As String
        Get
            Return ms_Abbreviation
        End Get
    End Property

    Public Property Calculation() As Integer
        Get
            Return mi_Calculation
        End Get
        Set(ByVal Value As Integer)
            mi_Calculation = Value
        End Set
    End Property

    Public Property AnnualUpdate() As Integer
        Get
            Return mi_AnnualUpdate
        End Get
        Set(ByVal Value As Integer)
            mi_AnnualUpdate = Value
        End Set
    End Property

    Public ReadOnly Property OvertimeFlag() As Boolean
        Get
            Return mb_OvertimeFlag
        End Get
    End Property

    Public Property Rate() As Decimal
        Get
            Return md_Rate
        End Get
        Set(ByVal Value As Decimal)
            md_Rate = Value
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

    ''' <summary>
    ''' Set only by the payroll-entry constructor and never written by Save.
    ''' </summary>
    Public ReadOnly Property AmountInitial() As Decimal
        Get
            Return md_AmountInitial
        End Get
    End Property

    Public Property BeginDate() As DateTime
        Get
            Return mt_BeginDate
        End Get
        Set(ByVal Value As DateTime)
            mt_BeginDate = Value
        End Set
    End Property

    Public Property EndDate() As DateTime
        Get
            Return mt_EndDate
        End Get
        Set(ByVal Value As DateTime)
            mt_EndDate = Value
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

    ''' <summary>
    ''' BeginningBalance and MaxBalance come from the employee leave record and have no setter, so
    ''' only the two loading constructors fill them.
    ''' </summary>
    Public ReadOnly Property BeginningBalance() As Decimal
        Get
            Return md_BeginningBalance
        End Get
    End Property


    Public ReadOnly Property MaxBalance() As Decimal
        Get
            Return md_MaxBalance
        End Get
    End Property

#End Region

End Class
End Namespace
