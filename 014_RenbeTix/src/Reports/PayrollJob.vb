' Loads, edits, totals and stores a payroll job and its increment lines through the OleDb
' connection held by AppState.Company. A PayrollJob is built from an aEm row and its aEmInc rows,
' from a stored aPyJb row with its aPyJbInc children, or as a copy of another job, and each way
' fills a list of PayrollJobIncrement objects numbered from 1. CalculateTotals derives some
' increment amounts and sums the job's hours and amounts from that list. Save writes the aPyJb row
' first, so that a new job has its identity before each increment is given that Id and saved into
' aPyJbInc.
Namespace Reports
    ''' <summary>
    ''' One payroll job: the payroll it belongs to, three dimension Ids with their display texts,
    ''' and an ordered list of increment lines whose totals are computed on demand.
    ''' </summary>
    Friend Class PayrollJob
        Private mId As Integer
        Private mPayrollId As Integer
        Private mDimension1Id As Integer
        Private mDimension2Id As Integer
        Private mDimension3Id As Integer
        ''' <summary>
        ''' Holds PayrollJobIncrement objects only; the loops in CalculateTotals, Save and the copy
        ''' constructor cast each element to that type, so any other element type would throw there.
        ''' </summary>
        Private mIncrements As New ArrayList
        Private mIndex As Integer
        Private mJ1Title As String
        Private mJ2Title As String
        Private mJ3Title As String
        ''' <summary>
        ''' Both totals stay 0 until CalculateTotals runs; no constructor fills them, including the
        ''' copy constructor.
        ''' </summary>
        Private mTotalHours As Decimal
        Private mTotalAmount As Decimal

        ''' <summary>
        ''' Builds an unsaved job (Id 0) for payroll ai_IdPy from the aEm row ai_IdEm and its aEmInc
        ''' settings; the Read result is not checked, so that aEm row must exist or reading its
        ''' fields throws.
        ''' </summary>
        Public Sub New(ByVal ai_IdPy As Integer, ByVal ai_IdEm As Integer, ByVal ae_Frequency As RenbeTix.Support.cEnum.Frequency)
            Dim lf_Cmd As New OleDb.OleDbCommand
            Dim lf_Rd As OleDb.OleDbDataReader

            lf_Cmd.Connection = AppState.Company.Connection
            lf_Cmd.CommandText = "SELECT IdJ1, IdJ2, IdJ3 FROM aEm WHERE Id = " & ai_IdEm
            lf_Rd = lf_Cmd.ExecuteReader
            Try
                lf_Rd.Read()
                mId = 0
                mPayrollId = ai_IdPy
                mDimension1Id = lf_Rd("IdJ1")
                mDimension2Id = lf_Rd("IdJ2")
                mDimension3Id = lf_Rd("IdJ3")
            Finally
                lf_Rd.Close()
            End Try

            ' The aEmInc query is ordered by aCoInc.ListPosition, so the increment Index values 1,
            ' 2, 3 follow that list position.
            mIncrements.Clear()
            lf_Cmd.CommandText = "SELECT aCoInc.Title, aCoInc.Abbreviation, aCoInc.Anchor, aEmInc.IdCoInc, aEmInc.Calculation, aEmInc.Rate, aEmInc.Basis FROM aCoInc INNER JOIN aEmInc ON aCoInc.Id = aEmInc.IdCoInc WHERE aEmInc.IdEm = " & ai_IdEm & " ORDER BY aCoInc.ListPosition"
            lf_Rd = lf_Cmd.ExecuteReader
            Dim li_IncPos As Integer
            Dim lo_PyJbInc As PayrollJobIncrement
            li_IncPos = 0
            Try
                Do While lf_Rd.Read
                    li_IncPos += 1
                    ' Every new increment starts with Id 0, so its later Save inserts a new
                    ' aPyJbInc row.
                    lo_PyJbInc = New PayrollJobIncrement
                    lo_PyJbInc.Id = 0
                    lo_PyJbInc.Title = lf_Rd("Title")
                    lo_PyJbInc.Abbreviation = lf_Rd("Abbreviation")
                    lo_PyJbInc.IdCoInc = lf_Rd("IdCoInc")
                    lo_PyJbInc.Anchor = lf_Rd("Anchor")
                    lo_PyJbInc.Hours = 0
                    lo_PyJbInc.Rate = lf_Rd("Rate")
                    lo_PyJbInc.Calculation = lf_Rd("Calculation")
                    ' The starting Amount depends on the calculation kind; for the per-hour,
                    ' per-unit, percentage and one-time kinds it stays 0 here, because
                    ' CalculateTotals later derives it from Hours and Rate.
                    Select Case lo_PyJbInc.Calculation
                        Case RenbeTix.Support.cEnum.IncCalculation.NotChanging, _
                             RenbeTix.Support.cEnum.IncCalculation.Fixed
                            lo_PyJbInc.Amount = lf_Rd("Basis")
                        Case RenbeTix.Support.cEnum.IncCalculation.ByHour, _
                             RenbeTix.Support.cEnum.IncCalculation.PerUnits, _
                             RenbeTix.Support.cEnum.IncCalculation.ByPercentage, _
                             RenbeTix.Support.cEnum.IncCalculation.OneTime
                            lo_PyJbInc.Amount = 0
                        Case RenbeTix.Support.cEnum.IncCalculation.BySalary
                            ' The Basis is divided by the numeric value of the frequency enum; for
                            ' example, a Basis of 52000 with a frequency value of 26 gives an
                            ' Amount of 2000.
                            lo_PyJbInc.Amount = CDec(lf_Rd("Basis")) / ae_Frequency
                        Case RenbeTix.Support.cEnum.IncCalculation.FixedWithHours
                            ' For this kind, Hours is taken from the same Rate column that also
                            ' fills Rate, so Hours and Rate start equal, and Amount is the fixed
                            ' Basis.
                            lo_PyJbInc.Hours = lf_Rd("Rate")
                            lo_PyJbInc.Amount = lf_Rd("Basis")
                    End Select
                    lo_PyJbInc.Index = li_IncPos
                    mIncrements.Add(lo_PyJbInc)
                Loop
            Finally
                lf_Rd.Close()
            End Try

        End Sub

        ''' <summary>
        ''' Loads the stored aPyJb row ai_Id and its increments; ab_GetAbbreviations chooses whether
        ''' the dimension texts and increment titles are the Abbreviation or the Title column.
        ''' </summary>
        Public Sub New(ByVal ai_Id As Integer, ByVal ab_GetAbbreviations As Boolean)
            Dim lf_Cmd As New OleDb.OleDbCommand
            Dim lf_Rd As OleDb.OleDbDataReader

            lf_Cmd.Connection = AppState.Company.Connection
            lf_Cmd.CommandText = "SELECT * FROM aPyJb WHERE Id = " & ai_Id
            lf_Rd = lf_Cmd.ExecuteReader
            ' The Read result is not checked, so a missing aPyJb row makes the field reads below
            ' throw.
            lf_Rd.Read()
            mId = ai_Id
            mPayrollId = lf_Rd("IdPy")
            mDimension1Id = lf_Rd("IdJ1")
            mDimension2Id = lf_Rd("IdJ2")
            mDimension3Id = lf_Rd("IdJ3")
            lf_Rd.Close()

            If ab_GetAbbreviations Then
                lf_Cmd.CommandText = "SELECT Abbreviation FROM aJ1 WHERE Id = " & mDimension1Id
                ' ExecuteScalar returns Nothing when no row matches, which leaves the dimension
                ' text empty.
                mJ1Title = lf_Cmd.ExecuteScalar
                lf_Cmd.CommandText = "SELECT Abbreviation FROM aJ2 WHERE Id = " & mDimension2Id
                mJ2Title = lf_Cmd.ExecuteScalar
                lf_Cmd.CommandText = "SELECT Abbreviation FROM aJ3 WHERE Id = " & mDimension3Id
                mJ3Title = lf_Cmd.ExecuteScalar
            Else
                lf_Cmd.CommandText = "SELECT Title FROM aJ1 WHERE Id = " & mDimension1Id
                mJ1Title = lf_Cmd.ExecuteScalar
                lf_Cmd.CommandText = "SELECT Title FROM aJ2 WHERE Id = " & mDimension2Id
                mJ2Title = lf_Cmd.ExecuteScalar
                lf_Cmd.CommandText = "SELECT Title FROM aJ3 WHERE Id = " & mDimension3Id
                mJ3Title = lf_Cmd.ExecuteScalar
            End If

            Dim lf_Ad As New OleDb.OleDbDataAdapter
            ' Only the child Ids are fetched here; each child then loads its own full row through
            ' the PayrollJobIncrement constructor.
            lf_Cmd.CommandText = "SELECT Id FROM aPyJbInc WHERE IdPyJb = " & ai_Id
            lf_Ad.SelectCommand = lf_Cmd
            Dim lf_Dt As New DataTable
            lf_Ad.Fill(lf_Dt)
            Dim lf_Dr As DataRow
            Dim li_IncIndex As Integer
            li_IncIndex = 0
            Dim lo_PyJbInc As PayrollJobIncrement
            For Each lf_Dr In lf_Dt.Rows
                ' Index is 1-based and follows the order in which the query returns the rows.
                li_IncIndex += 1
                lo_PyJbInc = New PayrollJobIncrement(lf_Dr("Id"), ab_GetAbbreviations)
                lo_PyJbInc.Index = li_IncIndex
                mIncrements.Add(lo_PyJbInc)
            Next lf_Dr
        End Sub

        ''' <summary>
        ''' Copies another job, including its Id, and copies each increment into a new
        ''' PayrollJobIncrement, so edits to the copy's increments do not touch the source objects;
        ''' the totals are not copied.
        ''' </summary>
        Public Sub New(ByVal ao_PyJb As PayrollJob)
            mId = ao_PyJb.Id
            mPayrollId = ao_PyJb.PayrollId
            mDimension1Id = ao_PyJb.Dimension1Id
            mDimension2Id = ao_PyJb.Dimension2Id
            mDimension3Id = ao_PyJb.Dimension3Id
            mIndex = ao_PyJb.Index
            mJ1Title = ao_PyJb.J1Title
            mJ2Title = ao_PyJb.J2Title
            mJ3Title = ao_PyJb.J3Title

            Dim lf_PyJbInc As PayrollJobIncrement
            For Each lf_PyJbInc In ao_PyJb.JbIncAL
                mIncrements.Add(New PayrollJobIncrement(lf_PyJbInc))
            Next lf_PyJbInc
        End Sub

        ''' <summary>
        ''' Empty, unsaved job with Id 0 and no increments.
        ''' </summary>
        Public Sub New()
            mId = 0
            mPayrollId = 0
            mDimension1Id = 0
            mDimension2Id = 0
            mDimension3Id = 0
            mIncrements = New ArrayList
        End Sub

        ''' <summary>
        ''' Recomputes Amount for the Hours-driven kinds, then rounds every Amount and adds it to
        ''' TotalAmount; only those Hours-driven kinds add to TotalHours.
        ''' </summary>
        Public Sub CalculateTotals()
            Dim lf_JbInc As PayrollJobIncrement
            mTotalAmount = 0
            mTotalHours = 0

            For Each lf_JbInc In mIncrements
                ' Kinds not listed here (NotChanging, Fixed, BySalary, FixedWithHours) keep the
                ' Amount they already hold, but they are still rounded and summed below.
                Select Case lf_JbInc.Calculation
                    Case RenbeTix.Support.cEnum.IncCalculation.ByHour, _
                         RenbeTix.Support.cEnum.IncCalculation.PerUnits, _
                         RenbeTix.Support.cEnum.IncCalculation.OneTime
                        ' For example, Hours 8 at Rate 15.25 gives 122.
                        lf_JbInc.Amount = lf_JbInc.Hours * lf_JbInc.Rate
                        mTotalHours += lf_JbInc.Hours
                    Case RenbeTix.Support.cEnum.IncCalculation.ByPercentage
                        ' Rate is treated as a percent of Hours; for example, Hours 2500 with Rate
                        ' 4 gives 100.
                        lf_JbInc.Amount = lf_JbInc.Hours * lf_JbInc.Rate / 100
                        mTotalHours += lf_JbInc.Hours
                End Select
                ' The rounded value is written back to the increment, so the stored Amount and
                ' TotalAmount agree.
                lf_JbInc.Amount = RenbeTix.Support.cGen.Round(lf_JbInc.Amount, RenbeTix.Support.cEnum.Round.Normal)
                ' Totals are reset at the top of the method, so calling it again does not
                ' double-count.
                mTotalAmount += lf_JbInc.Amount
            Next
        End Sub

        ''' <summary>
        ''' Inserts the job when Id is 0 and otherwise updates its row, then saves every increment
        ''' under the job's Id; a non-zero Id must match an existing aPyJb row, or Rows(0) throws.
        ''' </summary>
        Public Sub Save()
            Dim lf_Ad As New OleDb.OleDbDataAdapter
            Dim lf_Ct As New OleDb.OleDbCommandBuilder

            Dim lo_PyJbInc As PayrollJobIncrement
            Dim lf_Dt As DataTable
            Dim ls_Sql As String
            Dim lf_Dr As DataRow
            Dim lf_Cmd As OleDb.OleDbCommand
            Dim lf_Ex As Exception

            Try
                ls_Sql = "SELECT TOP 1 * FROM aPyJb WHERE Id =" & mId
                lf_Ad.SelectCommand = New OleDb.OleDbCommand(ls_Sql, AppState.Company.Connection)
                ' The command builder creates the INSERT and UPDATE commands that the adapter's
                ' Update below needs from this single-table SELECT.
                lf_Ct = New OleDb.OleDbCommandBuilder(lf_Ad)
                lf_Dt = New DataTable
                lf_Ad.Fill(lf_Dt)
                If mId = 0 Then
                    lf_Dr = lf_Dt.NewRow
                    ' A new job must not reuse increment rows, for example those carried over by
                    ' the copy constructor, so each increment Id is reset to 0 and each increment
                    ' inserts its own row.
                    For Each lo_PyJbInc In JbIncAL
                        lo_PyJbInc.Id = 0
                    Next lo_PyJbInc
                Else
                    lf_Dr = lf_Dt.Rows(0)
                End If

                lf_Dr("IdPy") = mPayrollId
                lf_Dr("IdJ1") = mDimension1Id
                lf_Dr("IdJ2") = mDimension2Id
                lf_Dr("IdJ3") = mDimension3Id
                If mId = 0 Then
                    lf_Dt.Rows.Add(lf_Dr)
                End If
                ' Writes the added or changed row; the new identity is read right after this, on
                ' the same connection.
                lf_Ad.Update(lf_Dt)

                If mId = 0 Then
                    ' @@IDENTITY gives the last identity value generated on this connection, which
                    ' is the aPyJb row just inserted.
                    ls_Sql = "SELECT @@IDENTITY AS IdNew FROM aPyJb"
                    lf_Cmd = New OleDb.OleDbCommand(ls_Sql, AppState.Company.Connection)
                    mId = lf_Cmd.ExecuteScalar
                End If

                ' The job's Id must be known before this loop, because each increment row is
                ' linked to it through IdPyJb.
                For Each lo_PyJbInc In JbIncAL
                    lo_PyJbInc.IdPyJb = mId
                    lo_PyJbInc.Save()
                Next lo_PyJbInc
            Catch lf_Ex
                Throw
            End Try
        End Sub

        Public Property Id() As Integer
            Get
                Id = mId
            End Get
            Set(ByVal Value As Integer)
                mId = Value
            End Set
        End Property

        Public Property PayrollId() As Integer
            Get
                PayrollId = mPayrollId
            End Get
            Set(ByVal Value As Integer)
                mPayrollId = Value
            End Set
        End Property

        Public Property Dimension1Id() As Integer
            Get
                Dimension1Id = mDimension1Id
            End Get
            Set(ByVal Value As Integer)
                mDimension1Id = Value
            End Set
        End Property

        Public Property Dimension2Id() As Integer
            Get
                Dimension2Id = mDimension2Id
            End Get
            Set(ByVal Value As Integer)
                mDimension2Id = Value
            End Set
        End Property

        Public Property Dimension3Id() As Integer
            Get
                Dimension3Id = mDimension3Id
            End Get
            Set(ByVal Value As Integer)
                mDimension3Id = Value
            End Set
        End Property

        ''' <summary>
        ''' Returns the live list, not a copy; adding to it or replacing it changes what
        ''' CalculateTotals and Save work on.
        ''' </summary>
        Public Property JbIncAL() As ArrayList
            Get
                JbIncAL = mIncrements
            End Get
            Set(ByVal Value As ArrayList)
                mIncrements = Value
            End Set
        End Property

        Public Property Index() As Integer
            Get
                Index = mIndex
            End Get
            Set(ByVal Value As Integer)
                mIndex = Value
            End Set
        End Property

        Public Property J1Title() As String
            Get
                J1Title = mJ1Title
            End Get
            Set(ByVal Value As String)
                mJ1Title = Value
            End Set
        End Property

        Public Property J2Title() As String
            Get
                J2Title = mJ2Title
            End Get
            Set(ByVal Value As String)
                mJ2Title = Value
            End Set
        End Property

        Public Property J3Title() As String
            Get
                J3Title = mJ3Title
            End Get
            Set(ByVal Value As String)
                mJ3Title = Value
            End Set
        End Property

        Public ReadOnly Property TotalAmount() As Decimal
            Get
                TotalAmount = mTotalAmount
            End Get
        End Property

        Public ReadOnly Property TotalHours() As Decimal
            Get
                TotalHours = mTotalHours
            End Get
        End Property
    End Class

    ''' <summary>
    ''' One increment line of a job: which aCoInc it comes from, how its amount is calculated, its
    ''' hours, rate and amount, and display data read from aCoInc.
    ''' </summary>
    Friend Class PayrollJobIncrement
        ' Job Income
        Private mId As Integer
        ''' <summary>
        ''' Id of the owning aPyJb row; PayrollJob.Save sets it before calling Save here.
        ''' </summary>
        Private mIdPyJb As Integer
        Private mIdCoInc As Integer
        Private mCalculation As RenbeTix.Support.cEnum.IncCalculation
        Private mHours As Decimal
        Private mRate As Decimal
        Private mAmount As Decimal
        Private mTitle As String
        Private mAbbreviation As String
        Private mIndex As Integer
        ''' <summary>
        ''' Treated as a set of bit flags by NonMonetary.
        ''' </summary>
        Private mReportCode As RenbeTix.Support.cEnum.ReportCode
        Private mListPosition As Integer
        Private mAnchor As RenbeTix.Support.cEnum.IncAnchor

        Public Sub New()
            mId = 0
            mIdPyJb = 0
            mIdCoInc = 0
            mCalculation = RenbeTix.Support.cEnum.IncCalculation.NotChanging
            mHours = 0
            mRate = 0
            mAmount = 0
        End Sub

        ''' <summary>
        ''' Loads a stored aPyJbInc row together with its aCoInc data; when ab_GetAbbreviations is
        ''' True, Title holds the abbreviation as well, while Abbreviation always holds the
        ''' abbreviation.
        ''' </summary>
        Public Sub New(ByVal ai_Id As Integer, ByVal ab_GetAbbreviations As Boolean)
            Dim lf_Cmd As New OleDb.OleDbCommand
            Dim lf_Rd As OleDb.OleDbDataReader

            lf_Cmd.Connection = AppState.Company.Connection
            lf_Cmd.CommandText = "SELECT aCoInc.Title, aCoInc.Anchor, aCoInc.Abbreviation, aCoInc.ReportCode, aCoInc.ListPosition, aPyJbInc.Id, aPyJbInc.IdPyJb, aPyJbInc.IdCoInc, aPyJbInc.Calculation, aPyJbInc.Rate, aPyJbInc.Hours, aPyJbInc.Amount FROM aCoInc INNER JOIN aPyJbInc ON aCoInc.Id = aPyJbInc.IdCoInc WHERE aPyJbInc.Id = " & ai_Id
            lf_Rd = lf_Cmd.ExecuteReader
            Try
                lf_Rd.Read()
                mId = lf_Rd("Id")
                mIdPyJb = lf_Rd("IdPyJb")
                mIdCoInc = lf_Rd("IdCoInc")
                mCalculation = lf_Rd("Calculation")
                mHours = lf_Rd("Hours")
                mRate = lf_Rd("Rate")
                mAmount = lf_Rd("Amount")
                If ab_GetAbbreviations Then
                    mTitle = lf_Rd("Abbreviation")
                Else
                    mTitle = lf_Rd("Title")
                End If
                mAbbreviation = lf_Rd("Abbreviation")
                mAnchor = lf_Rd("Anchor")
                mReportCode = lf_Rd("ReportCode")
                mListPosition = lf_Rd("ListPosition")
            Finally
                lf_Rd.Close()
            End Try
        End Sub

        ''' <summary>
        ''' Builds an unsaved increment (Id 0, no job, zero hours and amount) whose calculation kind
        ''' and rate come from the aCoInc row ai_IdCoInc.
        ''' </summary>
        Public Sub New(ByVal ai_IdCoInc As Integer)
            Dim lf_Cmd As New OleDb.OleDbCommand
            Dim lf_Rd As OleDb.OleDbDataReader

            lf_Cmd.Connection = AppState.Company.Connection
            lf_Cmd.CommandText = "SELECT Title, Abbreviation, Anchor, ReportCode, ListPosition, Calculation, Rate FROM aCoInc WHERE Id = " & ai_IdCoInc
            lf_Rd = lf_Cmd.ExecuteReader
            Try
                lf_Rd.Read()
                mId = 0
                mIdPyJb = 0
                mIdCoInc = ai_IdCoInc
                mCalculation = lf_Rd("Calculation")
                mHours = 0
                mRate = lf_Rd("Rate")
                mAmount = 0
                mTitle = lf_Rd("Title")
                mAbbreviation = lf_Rd("Abbreviation")
                mAnchor = lf_Rd("Anchor")
                mReportCode = lf_Rd("ReportCode")
                mListPosition = lf_Rd("ListPosition")
            Finally
                lf_Rd.Close()
            End Try
        End Sub

        ''' <summary>
        ''' Field-by-field copy of another increment, Id and owning job included; PayrollJob.Save
        ''' clears the Id when the owning job is new.
        ''' </summary>
        Public Sub New(ByVal ao_PyJbInc As PayrollJobIncrement)
            mId = ao_PyJbInc.Id
            mIdPyJb = ao_PyJbInc.IdPyJb
            mIdCoInc = ao_PyJbInc.IdCoInc
            mCalculation = ao_PyJbInc.Calculation
            mHours = ao_PyJbInc.Hours
            mRate = ao_PyJbInc.Rate
            mAmount = ao_PyJbInc.Amount
            mIndex = ao_PyJbInc.Index
            mAbbreviation = ao_PyJbInc.Abbreviation
            mTitle = ao_PyJbInc.Title
            mAnchor = ao_PyJbInc.Anchor
            mReportCode = ao_PyJbInc.ReportCode
            mListPosition = ao_PyJbInc.ListPosition
        End Sub

        ''' <summary>
        ''' Inserts the row when Id is 0 and otherwise updates the row with that Id, and writes only
        ''' the job link, source increment, calculation, hours, rate and amount; title, index and
        ''' the other aCoInc data are not written.
        ''' </summary>
        Public Sub Save()
            Dim lf_Ad As New OleDb.OleDbDataAdapter
            Dim lf_Ct As New OleDb.OleDbCommandBuilder
            Dim lf_Cmd As New OleDb.OleDbCommand
            lf_Cmd.Connection = AppState.Company.Connection
            lf_Cmd.CommandText = "SELECT TOP 1 * FROM aPyJbInc WHERE Id =" & mId
            lf_Ad.SelectCommand = lf_Cmd
            ' The builder derives the INSERT and UPDATE commands from the SELECT, which Update
            ' below relies on.
            lf_Ct = New OleDb.OleDbCommandBuilder(lf_Ad)

            Dim lf_Dt As New DataTable
            lf_Ad.Fill(lf_Dt)

            Dim lf_Dr As DataRow
            If mId = 0 Then
                lf_Dr = lf_Dt.NewRow
            Else
                ' A non-zero Id must match an existing aPyJbInc row, or Rows(0) throws.
                lf_Dr = lf_Dt.Rows(0)
            End If
            lf_Dr("IdPyJb") = mIdPyJb
            lf_Dr("IdCoInc") = mIdCoInc
            lf_Dr("Calculation") = mCalculation
            lf_Dr("Hours") = mHours
            lf_Dr("Rate") = mRate
            lf_Dr("Amount") = mAmount

            If mId = 0 Then
                lf_Dt.Rows.Add(lf_Dr)
            End If
            lf_Ad.Update(lf_Dt)

            ' The same command object and connection are reused, so @@IDENTITY returns the Id of
            ' the row just inserted.
            If mId = 0 Then
                lf_Cmd.CommandText = "SELECT @@IDENTITY AS IdNew FROM aPyJbInc"
                mId = lf_Cmd.ExecuteScalar
            End If
        End Sub

        Public Property Id() As Integer
            Get
                Id = mId
            End Get
            Set(ByVal Value As Integer)
                mId = Value
            End Set
        End Property

        Public Property IdPyJb() As Integer
            Get
                IdPyJb = mIdPyJb
            End Get
            Set(ByVal Value As Integer)
                mIdPyJb = Value
            End Set
        End Property

        Public Property IdCoInc() As Integer
            Get
                IdCoInc = mIdCoInc
            End Get
            Set(ByVal Value As Integer)
                mIdCoInc = Value
            End Set
        End Property

        Public Property Calculation() As RenbeTix.Support.cEnum.IncCalculation
            Get
                Calculation = mCalculation
            End Get
            Set(ByVal Value As RenbeTix.Support.cEnum.IncCalculation)
                mCalculation = Value
            End Set
        End Property

        Public Property Hours() As Decimal
            Get
                Hours = mHours
            End Get
            Set(ByVal Value As Decimal)
                mHours = Value
            End Set
        End Property

        Public Property Rate() As Decimal
            Get
                Rate = mRate
            End Get
            Set(ByVal Value As Decimal)
                mRate = Value
            End Set
        End Property

        Public Property Amount() As Decimal
            Get
                Amount = mAmount
            End Get
            Set(ByVal Value As Decimal)
                mAmount = Value
            End Set
        End Property

        Public Property Index() As Integer
            Get
                Index = mIndex
            End Get
            Set(ByVal Value As Integer)
                mIndex = Value
            End Set
        End Property

        Public Property Title() As String
            Get
                Title = mTitle
            End Get
            Set(ByVal Value As String)
                mTitle = Value
            End Set
        End Property

        Public Property Abbreviation() As String
            Get
                Abbreviation = mAbbreviation
            End Get
            Set(ByVal Value As String)
                mAbbreviation = Value
            End Set
        End Property

        Public ReadOnly Property ReportCode() As RenbeTix.Support.cEnum.ReportCode
            Get
                ReportCode = mReportCode
            End Get
        End Property

        Public ReadOnly Property ListPosition() As Integer
            Get
                ListPosition = mListPosition
            End Get
        End Property

        Public ReadOnly Property NonMonetary() As Boolean
            Get
                ' The And keeps only the NonMonetaryIncome bit, and any non-zero result converts
                ' to True.
                NonMonetary = (mReportCode And RenbeTix.Support.cEnum.ReportCode.NonMonetaryIncome)
            End Get
        End Property

        Public Property Anchor() As RenbeTix.Support.cEnum.IncAnchor
            Get
                Anchor = mAnchor
            End Get
            Set(ByVal Value As RenbeTix.Support.cEnum.IncAnchor)
                mAnchor = Value
            End Set
        End Property
    End Class
End Namespace
