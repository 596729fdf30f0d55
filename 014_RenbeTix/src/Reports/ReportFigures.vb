' Models payroll records that are loaded from and saved to company tables over the shared
' AppState.Company.Connection. DirectDeposit maps one deposit line. PayJob holds three job
' references plus a list of PayJobComponent entries, each a component with hours, rate and amount.
' A PayJob is either built unsaved from a recurring template or loaded by key, then edited,
' totalled with Recalculate and written back with Save, which stores the job row before its
' components so they can take its new key. ReportFigures is a plain holder for one component's
' figures.
Option Explicit On
Option Strict On

Imports RenbeTix.Support


Namespace Reports
    ''' <summary>
    ''' Plain value holder for one component's title, hours, pieces, sales and amount, keyed by
    ''' IdCoCmp; it has no logic, and every figure starts at zero and the title at an empty string.
    ''' </summary>
    Friend Class ReportFigures

#Region " Private Variables "

        Private mi_IdCoCmp As Integer = 0
        Private ms_Title As String = ""
        Private mb_NonMonetary As Boolean = False
        Private md_Hours As Decimal = 0D
        Private md_Pieces As Decimal = 0D
        Private md_Sales As Decimal = 0D
        Private md_Amount As Decimal = 0D

#End Region

#Region " Properties "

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

        Public Property NonMonetary() As Boolean
            Get
                Return mb_NonMonetary
            End Get
            Set(ByVal Value As Boolean)
                mb_NonMonetary = Value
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

        Public Property Pieces() As Decimal
            Get
                Return md_Pieces
            End Get
            Set(ByVal Value As Decimal)
                md_Pieces = Value
            End Set
        End Property

        Public Property Sales() As Decimal
            Get
                Return md_Sales
            End Get
            Set(ByVal Value As Decimal)
                md_Sales = Value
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

#End Region

    End Class

    ''' <summary>
    ''' One direct deposit line, kept in aPaDD, that can be seeded from an aRcDD template row or
    ''' loaded from its own saved row, and written back with Save.
    ''' </summary>
    Friend Class DirectDeposit

#Region " Constructors "

        ''' <summary>
        ''' Copies the bank, account, calculation, rate and transaction code from the aRcDD row, but
        ''' leaves Id and IdPa at 0, Amount at 0 and both flags False, so the object is unsaved and
        ''' a later Save inserts a new aPaDD row. The second parameter gives this overload a
        ''' signature distinct from New(ai_Id).
        ''' </summary>
        Public Sub New(ByVal ai_IdRcDD As Integer, ByVal ai_Dummy As Integer)

            Dim cmd As New OleDb.OleDbCommand
            Dim dr As OleDb.OleDbDataReader

            cmd.Connection = AppState.Company.Connection

            cmd.CommandText = "SELECT * FROM aRcDD WHERE Id = " & ai_IdRcDD
            dr = cmd.ExecuteReader

            ' Each row read overwrites every field, so if several rows came back the last one
            ' would win; if none match, the fields keep their type defaults and the strings stay
            ' Nothing.
            Do While dr.Read()

                mi_Id = 0
                mi_IdPa = 0
                mi_ListPosition = CType(dr.Item("ListPosition"), Integer)
                ms_BankACH = CType(dr.Item("BankACH"), String)
                ms_Account = CType(dr.Item("Account"), String)
                ' The stored value is first converted to Integer and then to the enum, because
                ' Option Strict On allows no implicit conversion from Object to an enum.
                mc_Calculation = CType(CType(dr.Item("Calculation"), Integer), cEnum.DDCalculation)
                md_Rate = CType(dr.Item("Rate"), Decimal)
                md_Amount = 0D
                mc_TransactionCode = CType(CType(dr.Item("TransactionCode"), Integer), cEnum.DDTransactionCode)
                mb_Cleared = False
                mb_IsProcessed = False

            Loop

            dr.Close()

        End Sub

        ''' <summary>
        ''' Loads every stored column of an existing aPaDD row by its key, including the amount and
        ''' the Cleared and IsProcessed flags that the template overload resets.
        ''' </summary>
        Public Sub New(ByVal ai_Id As Integer)

            Dim cmd As New OleDb.OleDbCommand
            Dim dr As OleDb.OleDbDataReader

            cmd.Connection = AppState.Company.Connection

            cmd.CommandText = "SELECT * FROM aPaDD WHERE Id = " & ai_Id
            dr = cmd.ExecuteReader

            Do While dr.Read()

                mi_Id = CType(dr.Item("Id"), Integer)
                mi_IdPa = CType(dr.Item("IdPa"), Integer)
                mi_ListPosition = CType(dr.Item("ListPosition"), Integer)
                ms_BankACH = CType(dr.Item("BankACH"), String)
                ms_Account = CType(dr.Item("Account"), String)
                mc_Calculation = CType(CType(dr.Item("Calculation"), Integer), cEnum.DDCalculation)
                md_Rate = CType(dr.Item("Rate"), Decimal)
                md_Amount = CType(dr.Item("Amount"), Decimal)
                mc_TransactionCode = CType(CType(dr.Item("TransactionCode"), Integer), cEnum.DDTransactionCode)
                mb_Cleared = CType(dr.Item("Cleared"), Boolean)
                mb_IsProcessed = CType(dr.Item("IsProcessed"), Boolean)

            Loop

            dr.Close()

        End Sub

#End Region

#Region " Member Functions "

        ''' <summary>
        ''' Writes the fields back to aPaDD, inserting a row when mi_Id is 0 and updating the row
        ''' with that key otherwise; after an insert, mi_Id holds the new key, so a second Save
        ''' updates instead of inserting again.
        ''' </summary>
        Public Sub Save()

            Dim cb As OleDb.OleDbCommandBuilder
            Dim cmd As New OleDb.OleDbCommand
            Dim da As New OleDb.OleDbDataAdapter
            Dim dt As New DataTable
            Dim dr As DataRow

            cmd.Connection = AppState.Company.Connection

            ' The select still runs for a new record, so that Fill gives the DataTable the table's
            ' columns and the command builder has a query to build its INSERT and UPDATE commands
            ' from.
            cmd.CommandText = "SELECT TOP 1 * FROM aPaDD " & _
                    "WHERE Id = " & mi_Id
            da.SelectCommand = cmd
            ' The command builder must be attached to the adapter before Update is called, because
            ' Update uses the commands it generates.
            cb = New OleDb.OleDbCommandBuilder(da)
            da.Fill(dt)

            If mi_Id = 0 Then
                dr = dt.NewRow()
            Else
                dr = dt.Rows(0)
            End If

            dr.Item("IdPa") = mi_IdPa
            dr.Item("ListPosition") = mi_ListPosition
            dr.Item("BankACH") = ms_BankACH
            dr.Item("Account") = ms_Account
            dr.Item("Calculation") = mc_Calculation
            dr.Item("Rate") = md_Rate
            dr.Item("Amount") = md_Amount
            dr.Item("TransactionCode") = mc_TransactionCode
            dr.Item("Cleared") = mb_Cleared
            dr.Item("IsProcessed") = mb_IsProcessed

            ' Only a new row needs adding; an existing row is already in the table, and setting
            ' its items marks it modified, so Update sends an UPDATE for it.
            If mi_Id = 0 Then dt.Rows.Add(dr)
            da.Update(dt)

            ' @@IDENTITY is read on the same connection straight after Update, so it returns the
            ' key that was just generated for the insert.
            If mi_Id = 0 Then
                cmd.CommandText = "SELECT @@IDENTITY AS IdNew FROM aPaDD"
                mi_Id = CType(cmd.ExecuteScalar(), Integer)
            End If

        End Sub

#End Region

#Region " Private Variables "

        ''' <summary>
        ''' Position set by callers through Index; neither constructor loads it and Save does not
        ''' store it.
        ''' </summary>
        Private mi_Index As Integer
        Private mi_Id As Integer
        Private mi_IdPa As Integer
        Private mi_ListPosition As Integer
        Private ms_BankACH As String
        Private ms_Account As String
        Private mc_Calculation As cEnum.DDCalculation
        Private md_Rate As Decimal
        Private md_Amount As Decimal
        Private mc_TransactionCode As cEnum.DDTransactionCode
        Private mb_Cleared As Boolean
        Private mb_IsProcessed As Boolean

#End Region

#Region " Properties "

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

        Public Property ListPosition() As Integer
            Get
                Return mi_ListPosition
            End Get
            Set(ByVal Value As Integer)
                mi_ListPosition = Value
            End Set
        End Property

        Public Property BankACH() As String
            Get
                Return ms_BankACH
            End Get
            Set(ByVal Value As String)
                ms_BankACH = Value
            End Set
        End Property

        Public Property Account() As String
            Get
                Return ms_Account
            End Get
            Set(ByVal Value As String)
                ms_Account = Value
            End Set
        End Property

        ''' <summary>
        ''' Masks every character except the last four with "x" and keeps the length, so "123456"
        ''' gives "xx3456". An account of four characters or fewer comes back unchanged, and an
        ''' empty one gives an empty string.
        ''' </summary>
        Public ReadOnly Property Account_LastFour() As String
            Get
                Dim ls_Account As String = ""
                Dim li_ix As Integer

                For li_ix = 0 To ms_Account.Length - 1
                    If li_ix < ms_Account.Length - 4 Then
                        ls_Account = ls_Account & "x"
                    Else
                        ls_Account = ls_Account & ms_Account.Substring(li_ix, 1)
                    End If
                Next

                Return ls_Account

            End Get
        End Property

        Friend Property Calculation() As cEnum.DDCalculation
            Get
                Return mc_Calculation
            End Get
            Set(ByVal Value As cEnum.DDCalculation)
                mc_Calculation = Value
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

        Public Property Amount() As Decimal
            Get
                Return md_Amount
            End Get
            Set(ByVal Value As Decimal)
                md_Amount = Value
            End Set
        End Property

        Friend Property TransactionCode() As cEnum.DDTransactionCode
            Get
                Return mc_TransactionCode
            End Get
            Set(ByVal Value As cEnum.DDTransactionCode)
                mc_TransactionCode = Value
            End Set
        End Property

        Public Property Cleared() As Boolean
            Get
                Return mb_Cleared
            End Get
            Set(ByVal Value As Boolean)
                mb_Cleared = Value
            End Set
        End Property

        Public Property IsProcessed() As Boolean
            Get
                Return mb_IsProcessed
            End Get
            Set(ByVal Value As Boolean)
                mb_IsProcessed = Value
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

#End Region

    End Class

    ''' <summary>
    ''' One job line of a pay record: references to three job-level rows, their display titles, and
    ''' an ArrayList of PayJobComponent entries that Recalculate totals and Save writes after the
    ''' job row.
    ''' </summary>
    Friend Class PayJob

#Region " Constructors "

        ''' <summary>
        ''' Builds an unsaved job (Id 0) for pay record ai_IdPa. It takes the three job references
        ''' from the recurring row ai_IdRc and one component for each of that row's aRcCmp entries,
        ''' each with Id 0, so that Save inserts both the job and its components.
        ''' </summary>
        Public Sub New(ByVal ai_IdPa As Integer, ByVal ai_IdRc As Integer)

            Dim cmd As New OleDb.OleDbCommand
            Dim dr As OleDb.OleDbDataReader

            cmd.Connection = AppState.Company.Connection

            cmd.CommandText = "SELECT IdJ1, IdJ2, IdJ3 FROM aRc " & _
                    "WHERE Id = " & ai_IdRc
            dr = cmd.ExecuteReader
            ' A single Read is made; the job references are taken from whichever row it returns
            ' for ai_IdRc.
            dr.Read()

            mi_Id = 0
            mi_IdPa = ai_IdPa
            mi_IdJ1 = CType(dr.Item("IdJ1"), Integer)
            mi_IdJ2 = CType(dr.Item("IdJ2"), Integer)
            mi_IdJ3 = CType(dr.Item("IdJ3"), Integer)
            dr.Close()

            ' Set up the new JbGrid.
            mal_JbCmp.Clear()

            ' Load P&A cmp's from RecurringCmp.
            cmd.CommandText = "SELECT aCoCmp.Title, aCoCmp.Abbreviation, aRcCmp.IdCoCmp, aRcCmp.Calculation, " & _
                    "aRcCmp.Rate, aRcCmp.Basis " & _
                    "FROM aCoCmp INNER JOIN aRcCmp ON aCoCmp.Id = aRcCmp.IdCoCmp " & _
                    "WHERE aRcCmp.IdRc = " & ai_IdRc
            dr = cmd.ExecuteReader
            Dim i As Integer = 0
            Do While dr.Read()
                ' Set hours and amount to 0.
                i += 1
                Dim cJbCmp As New PayJobComponent
                cJbCmp.Id = 0
                cJbCmp.Title = CType(dr.Item("Title"), String)
                cJbCmp.Abbreviation = CType(dr.Item("Abbreviation"), String)
                cJbCmp.IdCoCmp = CType(dr.Item("IdCoCmp"), Integer)
                cJbCmp.Hours = 0D
                cJbCmp.Rate = CType(dr.Item("Rate"), Decimal)
                cJbCmp.Calculation = CType(CType(dr.Item("Calculation"), Integer), cEnum.CmpCalculation)
                Select Case cJbCmp.Calculation
                    ' Amount and Percentage components take their stored Basis as the starting
                    ' Amount; Recalculate leaves these amounts unchanged apart from rounding.
                    Case cEnum.CmpCalculation.Amount, cEnum.CmpCalculation.Percentage
                        cJbCmp.Amount = CType(dr.Item("Basis"), Decimal)
                    ' Hours, Pieces and Sales_Percentage components start at 0, because their
                    ' amount is derived later from Hours times Rate in Recalculate.
                    Case cEnum.CmpCalculation.Hours, cEnum.CmpCalculation.Pieces, cEnum.CmpCalculation.Sales_Percentage
                        cJbCmp.Amount = 0D
                End Select
                ' Index is 1-based in the order the rows were read, so the first component gets 1.
                cJbCmp.Index = i
                mal_JbCmp.Add(cJbCmp)
            Loop
            dr.Close()

        End Sub

        ''' <summary>
        ''' Loads a saved aPaJb row, its three job titles and all its aPaJbCmp components.
        ''' ab_GetAbbreviations selects short abbreviations or full titles for the job titles, and
        ''' the same flag is passed to each component for its own title.
        ''' </summary>
        Public Sub New(ByVal ai_Id As Integer, ByVal ab_GetAbbreviations As Boolean)

            Dim cmd As New OleDb.OleDbCommand
            Dim da As OleDb.OleDbDataAdapter
            Dim dr As OleDb.OleDbDataReader
            Dim dt As DataTable
            Dim drRow As DataRow
            Dim JbCmp As PayJobComponent
            Dim li_ix As Integer

            cmd.Connection = AppState.Company.Connection

            ' Populate Properties.
            cmd.CommandText = "SELECT * FROM aPaJb WHERE Id = " & ai_Id
            dr = cmd.ExecuteReader
            dr.Read()

            mi_Id = ai_Id
            mi_IdPa = CType(dr.Item("IdPa"), Integer)
            mi_IdJ1 = CType(dr.Item("IdJ1"), Integer)
            mi_IdJ2 = CType(dr.Item("IdJ2"), Integer)
            mi_IdJ3 = CType(dr.Item("IdJ3"), Integer)

            dr.Close()

            ' Each ExecuteScalar returns the first column of the first row, so a missing job row
            ' leaves the matching title Nothing.
            If ab_GetAbbreviations Then
                ' Title of GroupBy.
                cmd.CommandText = "SELECT Abbreviation FROM aJ1 WHERE Id = " & mi_IdJ1
                ms_J1Title = CType(cmd.ExecuteScalar, String)
                cmd.CommandText = "SELECT Abbreviation FROM aJ2 WHERE Id = " & mi_IdJ2
                ms_J2Title = CType(cmd.ExecuteScalar, String)
                cmd.CommandText = "SELECT Abbreviation FROM aJ3 WHERE Id = " & mi_IdJ3
                ms_J3Title = CType(cmd.ExecuteScalar, String)
            Else
                ' Names of GroupBy.
                cmd.CommandText = "SELECT Title FROM aJ1 WHERE Id = " & mi_IdJ1
                ms_J1Title = CType(cmd.ExecuteScalar, String)
                cmd.CommandText = "SELECT Title FROM aJ2 WHERE Id = " & mi_IdJ2
                ms_J2Title = CType(cmd.ExecuteScalar, String)
                cmd.CommandText = "SELECT Title FROM aJ3 WHERE Id = " & mi_IdJ3
                ms_J3Title = CType(cmd.ExecuteScalar, String)
            End If

            ' Get associated aPaJbCmp.
            da = New OleDb.OleDbDataAdapter
            ' The component keys are buffered into a DataTable first, so no reader of this method
            ' is still open while each PayJobComponent constructor opens its own reader on the
            ' same connection.
            cmd.CommandText = "SELECT Id FROM aPaJbCmp WHERE IdPaJb = " & ai_Id
            da.SelectCommand = cmd
            dt = New DataTable
            da.Fill(dt)
            li_ix = 0
            For Each drRow In dt.Rows
                li_ix = li_ix + 1
                JbCmp = New PayJobComponent(CType(drRow.Item("Id"), Integer), ab_GetAbbreviations)
                JbCmp.Index = li_ix
                mal_JbCmp.Add(JbCmp)
            Next

        End Sub

        ''' <summary>
        ''' Copies a job field by field, including Index and the titles. Each component is cloned
        ''' through the PayJobComponent copy constructor, so editing the copy's components leaves
        ''' the original's untouched; the totals are not copied and stay 0 until Recalculate is
        ''' called.
        ''' </summary>
        Public Sub New(ByVal ao_PaJb As PayJob)

            mi_Id = ao_PaJb.Id
            mi_IdPa = ao_PaJb.IdPa
            mi_IdJ1 = ao_PaJb.IdJ1
            mi_IdJ2 = ao_PaJb.IdJ2
            mi_IdJ3 = ao_PaJb.IdJ3
            mi_Index = ao_PaJb.Index
            ms_J1Title = ao_PaJb.J1Title
            ms_J2Title = ao_PaJb.J2Title
            ms_J3Title = ao_PaJb.J3Title

            Dim JbCmp As PayJobComponent

            For Each JbCmp In ao_PaJb.JbCmpAL
                mal_JbCmp.Add(New PayJobComponent(JbCmp))
            Next

        End Sub

#End Region

#Region " Member Functions "

        ''' <summary>
        ''' Derives amounts for rate-based components and rebuilds both totals from zero, so calling
        ''' it again gives the same result. TotalHours counts only Hours, Pieces and
        ''' Sales_Percentage entries, while TotalAmount sums every component after rounding.
        ''' </summary>
        Public Sub Recalculate()

            ' CALCULATE JOB COMPONENTS

            Dim JbCmp As PayJobComponent

            md_TotalAmount = 0D
            md_TotalHours = 0D

            For Each JbCmp In mal_JbCmp
                Select Case JbCmp.Calculation
                    ' Amount is Hours times Rate; 8 hours at 15.50 gives 124.00. Pieces reuse the
                    ' Hours field for the count, so pieces are added into TotalHours as well.
                    Case cEnum.CmpCalculation.Hours, cEnum.CmpCalculation.Pieces
                        JbCmp.Amount = JbCmp.Hours * JbCmp.Rate
                        md_TotalHours = md_TotalHours + JbCmp.Hours
                    Case cEnum.CmpCalculation.Sales_Percentage
                        ' Hours holds the sales figure and Rate a percentage, so 2000 in sales at
                        ' a rate of 5 gives 2000 × 5 / 100 = 100.
                        JbCmp.Amount = (JbCmp.Hours * JbCmp.Rate) / 100
                        md_TotalHours = md_TotalHours + JbCmp.Hours
                End Select
                ' Every amount, including an Amount or Percentage basis, passes through cGen.Round
                ' in Normal mode before it is added, so TotalAmount is the sum of the rounded
                ' amounts.
                JbCmp.Amount = cGen.Round(JbCmp.Amount, cEnum.Round.Normal)
                md_TotalAmount = md_TotalAmount + JbCmp.Amount
            Next

        End Sub

        ''' <summary>
        ''' Inserts or updates the aPaJb row first, then saves each component with IdPaJb set to
        ''' this job's key. This order is needed because a new job's key exists only after its own
        ''' insert.
        ''' </summary>
        Public Sub Save()

            Dim cb As OleDb.OleDbCommandBuilder
            Dim cmd As New OleDb.OleDbCommand
            Dim da As New OleDb.OleDbDataAdapter
            Dim dt As New DataTable
            Dim dr As DataRow

            cmd.Connection = AppState.Company.Connection

            cmd.CommandText = "SELECT TOP 1 * FROM aPaJb " & _
                    "WHERE Id =" & mi_Id
            da.SelectCommand = cmd
            cb = New OleDb.OleDbCommandBuilder(da)

            da.Fill(dt)

            Dim JbCmp As PayJobComponent

            ' A job with no key is treated as new even if its components were copied from a saved
            ' job, so their keys are cleared too.
            If mi_Id = 0 Then
                dr = dt.NewRow
                For Each JbCmp In JbCmpAL
                    ' So that a new aPaJbCmp will be created.
                    JbCmp.Id = 0
                Next
            Else
                dr = dt.Rows(0)
            End If

            dr("IdPa") = mi_IdPa
            dr("IdJ1") = mi_IdJ1
            dr("IdJ2") = mi_IdJ2
            dr("IdJ3") = mi_IdJ3

            If mi_Id = 0 Then dt.Rows.Add(dr)
            da.Update(dt)

            ' The new key is read back from @@IDENTITY on the same connection before the loop
            ' below, which stamps it on every component.
            If mi_Id = 0 Then
                cmd.CommandText = "SELECT @@IDENTITY AS IdNew FROM aPaJb"
                mi_Id = CType(cmd.ExecuteScalar, Integer)
            End If

            ' SAVE EM.

            For Each JbCmp In JbCmpAL
                ' Set on every save, so components added to the list since loading are also
                ' attached to this job.
                JbCmp.IdPaJb = mi_Id
                JbCmp.Save()
            Next

        End Sub

#End Region

#Region " Private Variables "

        Private mi_Id As Integer
        Private mi_IdPa As Integer
        Private mi_IdJ1 As Integer
        Private mi_IdJ2 As Integer
        Private mi_IdJ3 As Integer
        ''' <summary>
        ''' Holds PayJobComponent objects; it is created with the instance and can be replaced
        ''' wholesale through JbCmpAL.
        ''' </summary>
        Private mal_JbCmp As New ArrayList
        Private mi_Index As Integer

        Private ms_J1Title As String
        Private ms_J2Title As String
        Private ms_J3Title As String
        ''' <summary>
        ''' Both totals are written only by Recalculate; they are neither loaded nor saved.
        ''' </summary>
        Private md_TotalHours As Decimal
        Private md_TotalAmount As Decimal

#End Region

#Region " Properties "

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
        ''' Exposes the live list itself, so callers that add or remove items change what
        ''' Recalculate and Save process.
        ''' </summary>
        Public Property JbCmpAL() As ArrayList
            Get
                Return mal_JbCmp
            End Get
            Set(ByVal Value As ArrayList)
                mal_JbCmp = Value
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

        Public ReadOnly Property TotalAmount() As Decimal
            Get
                Return (md_TotalAmount)
            End Get
        End Property

        Public ReadOnly Property TotalHours() As Decimal
            Get
                Return (md_TotalHours)
            End Get
        End Property

#End Region

    End Class

    ''' <summary>
    ''' One pay component of a job, kept in aPaJbCmp. Hours, rate and amount are stored, while
    ''' title, abbreviation, box, report code and list position come from the joined aCoCmp row and
    ''' are read-only here.
    ''' </summary>
    Friend Class PayJobComponent

#Region " Constructors "

        ''' <summary>
        ''' Creates an unsaved component (Id 0) using the Amount calculation, with zero figures; the
        ''' strings stay Nothing until they are assigned.
        ''' </summary>
        Public Sub New()
            mi_Id = 0
            mi_IdPaJb = 0
            mi_IdCoCmp = 0
            mc_Calculation = cEnum.CmpCalculation.Amount
            md_Hours = 0D
            md_Rate = 0D
            md_Amount = 0D
        End Sub

        ''' <summary>
        ''' Loads one aPaJbCmp row joined to its aCoCmp definition with a single Read. The
        ''' ab_GetAbbreviations flag decides whether Title holds the abbreviation or the full title,
        ''' and Abbreviation is filled either way.
        ''' </summary>
        Public Sub New(ByVal ai_Id As Integer, ByVal ab_GetAbbreviations As Boolean)

            Dim cmd As New OleDb.OleDbCommand
            Dim dr As OleDb.OleDbDataReader

            cmd.Connection = AppState.Company.Connection
            cmd.CommandText = "SELECT aCoCmp.Title, aCoCmp.Abbreviation, aCoCmp.Box, aCoCmp.ReportCode, " & _
                    "aCoCmp.ListPosition, " & _
                    "aPaJbCmp.Id, aPaJbCmp.IdPaJb, aPaJbCmp.IdCoCmp, aPaJbCmp.Calculation, " & _
                    "aPaJbCmp.Rate, aPaJbCmp.Hours, aPaJbCmp.Amount " & _
                    "FROM aCoCmp INNER JOIN aPaJbCmp ON aCoCmp.Id = aPaJbCmp.IdCoCmp " & _
                    "WHERE aPaJbCmp.Id = " & ai_Id
            dr = cmd.ExecuteReader
            dr.Read()

            mi_Id = CType(dr.Item("Id"), Integer)
            mi_IdPaJb = CType(dr.Item("IdPaJb"), Integer)
            mi_IdCoCmp = CType(dr.Item("IdCoCmp"), Integer)
            ' Unlike the template path in PayJob, this casts the stored value straight to the
            ' enum.
            mc_Calculation = CType(dr.Item("Calculation"), cEnum.CmpCalculation)
            md_Hours = CType(dr.Item("Hours"), Decimal)
            md_Rate = CType(dr.Item("Rate"), Decimal)
            md_Amount = CType(dr.Item("Amount"), Decimal)

            If ab_GetAbbreviations Then
                ms_Title = CType(dr.Item("Abbreviation"), String)
            Else
                ms_Title = CType(dr.Item("Title"), String)
            End If
            ms_Abbreviation = CType(dr.Item("Abbreviation"), String)
            mc_Box = CType(dr.Item("Box"), cEnum.Form1099Box)
            mc_ReportCode = CType(dr.Item("ReportCode"), cEnum.ReportCode)
            mi_ListPosition = CType(dr.Item("ListPosition"), Integer)

            dr.Close()

        End Sub

        ''' <summary>
        ''' Copies every field, including the display-only values that Save never writes, so a
        ''' cloned component shows the same title, box and report code as its source.
        ''' </summary>
        Public Sub New(ByVal ao_PaJbCmp As PayJobComponent)

            mi_Id = ao_PaJbCmp.Id
            mi_IdPaJb = ao_PaJbCmp.IdPaJb
            mi_IdCoCmp = ao_PaJbCmp.IdCoCmp
            mc_Calculation = ao_PaJbCmp.Calculation
            md_Hours = ao_PaJbCmp.Hours
            md_Rate = ao_PaJbCmp.Rate
            md_Amount = ao_PaJbCmp.Amount
            mi_Index = ao_PaJbCmp.Index
            ms_Abbreviation = ao_PaJbCmp.Abbreviation
            ms_Title = ao_PaJbCmp.Title
            mc_Box = ao_PaJbCmp.Box
            mc_ReportCode = ao_PaJbCmp.ReportCode
            mi_ListPosition = ao_PaJbCmp.ListPosition

        End Sub

#End Region

#Region " Member Functions "

        ''' <summary>
        ''' Writes IdPaJb, IdCoCmp, Calculation, Hours, Rate and Amount to aPaJbCmp, inserting when
        ''' Id is 0 and updating otherwise; title, box, report code and list position belong to
        ''' aCoCmp and are not written.
        ''' </summary>
        Public Sub Save()

            Dim da As New OleDb.OleDbDataAdapter
            Dim cb As New OleDb.OleDbCommandBuilder

            ' Errors are passed on to the caller, so PayJob.Save stops at the failing component. A
            ' failed insert leaves Id at 0.
            Try
                Dim dt As DataTable
                Dim dr As DataRow
                Dim cmdSelect As OleDb.OleDbCommand
                Dim strSelect As String

                ' As in the other Save methods, the select runs even for a new row, so Fill
                ' supplies the columns and the command builder can generate the INSERT.
                strSelect = "SELECT TOP 1 * FROM aPaJbCmp " & _
                        "WHERE Id =" & mi_Id
                da.SelectCommand = New OleDb.OleDbCommand(strSelect, AppState.Company.Connection)
                cb = New OleDb.OleDbCommandBuilder(da)
                dt = New DataTable
                da.Fill(dt)

                If mi_Id = 0 Then
                    dr = dt.NewRow
                Else
                    dr = dt.Rows(0)
                End If
                dr("IdPaJb") = mi_IdPaJb
                dr("IdCoCmp") = mi_IdCoCmp
                dr("Calculation") = mc_Calculation
                dr("Hours") = md_Hours
                dr("Rate") = md_Rate
                dr("Amount") = md_Amount
                If mi_Id = 0 Then dt.Rows.Add(dr)
                da.Update(dt)

                ' The key is read only after Update has succeeded, so it is taken from the insert
                ' just made on this connection.
                If mi_Id = 0 Then
                    strSelect = "SELECT @@IDENTITY AS IdNew FROM aPaJbCmp"
                    cmdSelect = New OleDb.OleDbCommand(strSelect, AppState.Company.Connection)
                    mi_Id = CType(cmdSelect.ExecuteScalar, Integer)
                End If

            Catch ex As Exception
                Throw
            End Try

        End Sub

#End Region

#Region " Private Variables "

        Private mi_Id As Integer
        Private mi_IdPaJb As Integer
        Private mi_IdCoCmp As Integer
        Private mc_Calculation As cEnum.CmpCalculation
        Private md_Hours As Decimal
        Private md_Rate As Decimal
        Private md_Amount As Decimal
        Private ms_Title As String
        Private ms_Abbreviation As String
        Private mc_Box As cEnum.Form1099Box
        Private mi_Index As Integer
        Private mc_ReportCode As cEnum.ReportCode
        Private mi_ListPosition As Integer

#End Region

#Region " Properties "

        Public Property Id() As Integer
            Get
                Return mi_Id
            End Get
            Set(ByVal Value As Integer)
                mi_Id = Value
            End Set
        End Property

        Public Property IdPaJb() As Integer
            Get
                Return mi_IdPaJb
            End Get
            Set(ByVal Value As Integer)
                mi_IdPaJb = Value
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
                Return mc_Calculation
            End Get
            Set(ByVal Value As cEnum.CmpCalculation)
                mc_Calculation = Value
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

        Public Property Title() As String
            Get
                Return ms_Title
            End Get
            Set(ByVal Value As String)
                ms_Title = Value
            End Set
        End Property

        ''' <summary>
        ''' Set only by the loading and copy constructors; it stays at the enum default for a
        ''' component created empty.
        ''' </summary>
        Friend ReadOnly Property Box() As cEnum.Form1099Box
            Get
                Return mc_Box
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

        Public Property Abbreviation() As String
            Get
                Return ms_Abbreviation
            End Get
            Set(ByVal Value As String)
                ms_Abbreviation = Value
            End Set
        End Property

        Friend ReadOnly Property ReportCode() As cEnum.ReportCode
            Get
                Return mc_ReportCode
            End Get
        End Property

        Public ReadOnly Property ListPosition() As Integer
            Get
                Return mi_ListPosition
            End Get
        End Property

        ''' <summary>
        ''' Tests the bit with value 1024 in the report code, so a code of 1025 gives True and 512
        ''' gives False.
        ''' </summary>
        Public ReadOnly Property NonMonetary() As Boolean
            Get
                Return (CInt(mc_ReportCode) And 1024) <> 0
            End Get
        End Property

#End Region

    End Class

End Namespace
