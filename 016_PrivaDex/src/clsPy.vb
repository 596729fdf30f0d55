Imports System.Data.OleDb
Imports PrivaDex.RenbeTix.Support

Partial Friend Class clsPy
    Private mi_Id As Integer
    Private mi_IdEm As Integer
    Private mi_IdDp As Integer
    Private mi_IdCkAct As Integer
    Private mi_IdUser As Integer
    Private mb_PayByJob As Boolean
    Private mb_PayByTime As Boolean
    Private me_Status As cEnum.Status
    ''' <summary>
    ''' Pay date of this paycheck. GetYTD uses it as its cutoff.
    ''' </summary>
    Private md_PayDate As Date
    Private mi_CheckNumber As Integer
    Private mb_Cleared As Boolean
    Private md_BeginDate As Date
    Private md_EndDate As Date
    Private me_Frequency As cEnum.Frequency
    Private mc_GrossPay As Decimal
    Private mc_DDAmount As Decimal
    Private mc_NetPay As Decimal
    Private mc_Weeks As Decimal
    Private ms_Switches As String

    Private mo_IncAL As New ArrayList
    Private mo_LvAL As New ArrayList
    Private mo_DedAL As New ArrayList
    Private mo_DDAL As New ArrayList
    Private mo_IncYTDAL As New ArrayList
    Private mo_LvYTDAL As New ArrayList
    Private mo_DedYTDAL As New ArrayList
    Private mo_JbAL As New ArrayList  'jobs with time charged to this pay
    Private mb_JobsLoaded As Boolean  'records if jobs added to ArrayList

    'Employee tax calculation
    Private mc_FedPot As Decimal      'pot of money used to find the tax exempt percentage
    Private mc_FedAmount As Decimal   'federal income tax amount
    Private mc_FICAAmount As Decimal  'social security and medicare amount for this paycheck
    Private mc_MedAmount As Decimal   'medicare amount of FICA
    Private mc_FICAMedYTD As Decimal  'social security and medicare YTD amount which is included with tax withheld for payroll expense

    'Minimum wage properties
    Private mc_MinWage As Decimal  'pay for this paycheck for minimum wage comparison
    Private mc_Hours As Decimal    'working hours entered
    Private mc_OTHours As Decimal  'overtime hours entered

    Private mi_VoidCheckNumber As Integer
    Private ms_VoidSwitches As String

    ''' <summary>
    ''' Builds an unsaved paycheck from the employee's current setup. Nothing is written here, so
    ''' the YTD totals loaded at the end cover only paychecks already stored.
    ''' </summary>
    Public Sub New(ByVal ad_PayDate As Date, ByVal ad_BeginDate As Date, ByVal ad_EndDate As Date, ByVal ai_IdEm As Integer)
        'Create objects for a new paycheck
        Dim lo_Cmd As OleDbCommand
        Dim lo_DA As OleDbDataAdapter
        Dim lo_Dr As OleDbDataReader
        Dim lo_GenDt As DataTable  'general datatable used for multiple purposes
        Dim lo_Dr2 As DataRow      'row of data used when looping through a datatable in a for each loop
        Dim li_DedQtr As Integer   'quarter that this pay date is in
        Dim li_Count As Integer    'record index counter used to number each list from 1
        Dim lo_DD As clsPyDD
        Dim lo_Ded As clsPyDed
        Dim lo_Inc As clsPyInc
        Dim lo_Lv As clsPyLv

        ' The quarter is worked out once and passed to every deduction created below.
        li_DedQtr = cGen.Quarter(ad_PayDate)

        'initialize properties that could cause errors when performing checks before created in database
        mi_Id = 0              'causes Try Datarow_Update to insert record as new rather than update existing record
        me_Status = cEnum.Status.Active
        mi_CheckNumber = -1   'causes error when trying to put into Integer variable in Class_Save
        mb_Cleared = False
        mc_GrossPay = 0
        mc_DDAmount = 0
        mc_NetPay = 0
        ms_Switches = "00"   'default switches for bit field

        'save constructor passed properties
        mi_IdEm = ai_IdEm    'employee Id
        md_PayDate = ad_PayDate   'synchronizes pay date
        md_BeginDate = ad_BeginDate
        md_EndDate = ad_EndDate

        'define defaults from employee
        lo_Cmd = New OleDbCommand
        lo_Cmd.Connection = go_Company.Connection
        lo_Cmd.CommandText = "SELECT IdDp, IdCkAct, PayByJob, Frequency FROM aEm " _
            & "WHERE Id = " & ai_IdEm
        lo_Dr = lo_Cmd.ExecuteReader
        Try
            ' The result of Read is not checked. An employee Id with no aEm row leaves the reader
            ' without data, and the field reads that follow throw.
            lo_Dr.Read()
            mi_IdDp = lo_Dr("IdDp")
            mi_IdCkAct = lo_Dr("IdCkAct")
            mi_IdUser = go_User.Id   'first initialization comes from current user
            mb_PayByJob = lo_Dr("PayByJob")
            ' A new paycheck always starts with PayByTime off. Only a reloaded paycheck takes it from
            ' the stored row.
            mb_PayByTime = False
            me_Frequency = CType(lo_Dr("Frequency"), cEnum.Frequency)
        Finally
            lo_Dr.Close()
        End Try

        'set weeks per year based on frequency
        mc_Weeks = cGen.Round(52 / me_Frequency, cEnum.Round.OneCent)

        'load new pay income records from employee income record
        lo_Cmd.CommandText = "SELECT aEmInc.Id FROM aCoInc INNER JOIN aEmInc " _
            & "ON aCoInc.Id = aEmInc.IdCoInc " _
            & "WHERE IdEm = " & mi_IdEm & " ORDER BY aCoInc.ListPosition;"
        lo_DA = New OleDbDataAdapter
        lo_DA.SelectCommand = lo_Cmd
        lo_GenDt = New DataTable
        lo_DA.Fill(lo_GenDt)
        li_Count = 0
        For Each lo_Dr2 In lo_GenDt.Rows
            li_Count += 1
            lo_Inc = New clsPyInc(lo_Dr2("Id"), me_Frequency)
            lo_Inc.Index = li_Count
            mo_IncAL.Add(lo_Inc)
        Next

        'load new pay leave records from employee leave record
        lo_Cmd.CommandText = "SELECT aEmLv.Id FROM aCoLv INNER JOIN aEmLv " _
            & "ON aCoLv.Id = aEmLv.IdCoLv " _
            & "WHERE IdEm = " & mi_IdEm & " AND aEmLv.Status = " & 1 _
            & " ORDER BY aCoLv.ListPosition;"
        lo_DA = New OleDbDataAdapter
        lo_DA.SelectCommand = lo_Cmd
        lo_GenDt = New DataTable
        lo_DA.Fill(lo_GenDt)
        li_Count = 0
        For Each lo_Dr2 In lo_GenDt.Rows
            li_Count += 1
            ' Each active employee leave yields two pay leave records, Earn first and then Use,
            ' with consecutive indexes. For example, two leaves give indexes 1 to 4.
            lo_Lv = New clsPyLv(CInt(lo_Dr2("Id")), cEnum.LvUseEarn.Earn)
            lo_Lv.Index = li_Count
            mo_LvAL.Add(lo_Lv)
            li_Count += 1
            lo_Lv = New clsPyLv(CInt(lo_Dr2("Id")), cEnum.LvUseEarn.Use)
            lo_Lv.Index = li_Count
            mo_LvAL.Add(lo_Lv)
        Next

        'load new pay deduction records from employee deduction records
        lo_Cmd.CommandText = "SELECT aEmDed.Id, aEmDed.IdCoDed FROM aCoDed INNER JOIN aEmDed " _
            & "ON aCoDed.Id = aEmDed.IdCoDed " _
            & "WHERE IdEm = " & mi_IdEm & " AND aCoDed.Status = " & 1 _
            & " ORDER BY aCoDed.ListPosition;"
        lo_DA = New OleDbDataAdapter
        lo_DA.SelectCommand = lo_Cmd
        lo_GenDt = New DataTable
        lo_DA.Fill(lo_GenDt)
        li_Count = 0
        For Each lo_Dr2 In lo_GenDt.Rows
            ' Only rows for which gb_DedActive returns True become pay deductions. Index counts
            ' just those rows, so the numbering has no gaps.
            If gb_DedActive(lo_Dr2("IdCoDed")) = True Then
                li_Count += 1
                lo_Ded = New clsPyDed(lo_Dr2("Id"), li_DedQtr)
                lo_Ded.Index = li_Count
                mo_DedAL.Add(lo_Ded)
            End If
        Next

        'load employee direct deposit records to pay direct deposit records
        lo_Cmd.CommandText = "SELECT Id FROM aEmDD WHERE IdEm = " & mi_IdEm _
            & " AND IsActive <> 0 ORDER BY ListPosition"
        lo_DA = New OleDbDataAdapter
        lo_DA.SelectCommand = lo_Cmd
        lo_GenDt = New DataTable
        lo_DA.Fill(lo_GenDt)
        li_Count = 0
        For Each lo_Dr2 In lo_GenDt.Rows
            li_Count += 1
            ' The running count is passed to the constructor and is also set as Index, so both
            ' carry the same 1-based position.
            lo_DD = New clsPyDD(lo_Dr2("Id"), li_Count)
            lo_DD.Index = li_Count
            mo_DDAL.Add(lo_DD)
        Next

        GetYTD()
    End Sub

    ''' <summary>
    ''' When ab_GetYTD is False, the three YTD lists and the FICA/Medicare YTD total are left as
    ''' they are.
    ''' </summary>
    Public Sub New(ByVal ai_Id As Integer, ByVal ab_GetYTD As Boolean)
        'Re-create existing paycheck using primary key
        'Instantiates all Pay Objects for a single pay
        Dim lo_Cmd As New OleDbCommand

        lo_Cmd.Connection = go_Company.Connection
        lo_Cmd.CommandText = "SELECT * FROM aPy WHERE Id = " & ai_Id
        Dim lo_Dr As OleDbDataReader = lo_Cmd.ExecuteReader
        Try
            ' An Id with no aPy row leaves the reader without data, and the field reads below then
            ' throw.
            lo_Dr.Read()

            mi_Id = lo_Dr("Id")
            mi_IdEm = lo_Dr("IdEm")
            mi_IdDp = lo_Dr("IdDp")
            mi_IdCkAct = lo_Dr("IdCkAct")
            mi_IdUser = lo_Dr("IdUser")
            mb_PayByJob = lo_Dr("PayByJob")
            mb_PayByTime = lo_Dr("PayByTime")
            me_Status = CType(lo_Dr("Status"), cEnum.Status)
            mc_GrossPay = lo_Dr("GrossPay")
            mc_DDAmount = lo_Dr("DDAmount")
            mc_NetPay = lo_Dr("NetPay")
            md_PayDate = lo_Dr("PayDate")
            mi_CheckNumber = lo_Dr("CheckNumber")
            mb_Cleared = lo_Dr("Cleared")
            md_BeginDate = lo_Dr("BeginDate")
            md_EndDate = lo_Dr("EndDate")
            me_Frequency = CType(lo_Dr("Frequency"), cEnum.Frequency)
            mc_Weeks = lo_Dr("Weeks")
            ms_Switches = lo_Dr("Switches")
        Finally
            lo_Dr.Close()
        End Try

        Dim lo_DA As OleDbDataAdapter
        Dim lo_GenDt As DataTable  'general datatable used for multiple purposes
        Dim lo_Dr2 As DataRow      'row of data used when looping through a datatable in a for each loop
        Dim li_Count As Integer    'record index counter used to number each list from 1
        Dim lo_DD As clsPyDD
        Dim lo_Ded As clsPyDed
        Dim lo_Inc As clsPyInc
        Dim lo_Lv As clsPyLv

        lo_Cmd = New OleDbCommand
        lo_Cmd.Connection = go_Company.Connection
        'populate pay income records
        lo_Cmd.CommandText = "SELECT aPyInc.Id FROM aCoInc INNER JOIN aPyInc " _
            & "ON aCoInc.Id = aPyInc.IdCoInc " _
            & "WHERE IdPy = " & mi_Id & " ORDER BY aCoInc.ListPosition;"
        lo_DA = New OleDbDataAdapter
        lo_DA.SelectCommand = lo_Cmd
        lo_GenDt = New DataTable
        lo_DA.Fill(lo_GenDt)
        li_Count = 0
        For Each lo_Dr2 In lo_GenDt.Rows
            li_Count += 1
            lo_Inc = New clsPyInc(lo_Dr2("Id"))
            lo_Inc.Index = li_Count
            mo_IncAL.Add(lo_Inc)
        Next

        'populate pay leave records
        lo_Cmd.CommandText = "SELECT aPyLv.Id FROM aCoLv INNER JOIN aPyLv " _
            & "ON aCoLv.Id = aPyLv.IdCoLv " _
            & "WHERE IdPy = " & mi_Id & " ORDER BY aCoLv.ListPosition, UseEarn, aPyLv.Id;"
        lo_DA = New OleDbDataAdapter
        lo_DA.SelectCommand = lo_Cmd
        lo_GenDt = New DataTable
        lo_DA.Fill(lo_GenDt)
        li_Count = 0
        For Each lo_Dr2 In lo_GenDt.Rows
            li_Count += 1
            lo_Lv = New clsPyLv(CInt(lo_Dr2("Id")), mi_IdEm)
            lo_Lv.Index = li_Count
            mo_LvAL.Add(lo_Lv)
        Next

        'populate pay deduction records
        lo_Cmd.CommandText = "SELECT aPyDed.Id FROM aCoDed INNER JOIN aPyDed " _
            & "ON aCoDed.Id = aPyDed.IdCoDed " _
            & "WHERE IdPy = " & mi_Id & " ORDER BY aCoDed.ListPosition;"
        lo_DA = New OleDbDataAdapter
        lo_DA.SelectCommand = lo_Cmd
        lo_GenDt = New DataTable
        lo_DA.Fill(lo_GenDt)
        li_Count = 0
        For Each lo_Dr2 In lo_GenDt.Rows
            li_Count += 1
            lo_Ded = New clsPyDed(lo_Dr2("Id"))
            lo_Ded.Index = li_Count
            mo_DedAL.Add(lo_Ded)
        Next

        'populate pay direct deposit records
        lo_Cmd.CommandText = "SELECT Id FROM aPyDD WHERE IdPy = " & mi_Id _
            & " ORDER BY ListPosition"
        lo_DA = New OleDbDataAdapter
        lo_DA.SelectCommand = lo_Cmd
        lo_GenDt = New DataTable
        lo_DA.Fill(lo_GenDt)
        li_Count = 0
        For Each lo_Dr2 In lo_GenDt.Rows
            li_Count += 1
            lo_DD = New clsPyDD(lo_Dr2("Id"))
            lo_DD.Index = li_Count
            mo_DDAL.Add(lo_DD)
        Next

        If ab_GetYTD Then GetYTD()
    End Sub

    ''' <summary>
    ''' The YTD lists and the FICA/Medicare total are reset here, so each call rebuilds them.
    ''' </summary>
    Public Sub GetYTD()
        Dim lo_Cmd As OleDbCommand
        Dim lo_Dr As OleDbDataReader
        Dim li_CoInc As Integer  'records company income record identifier to compare with next record value
        Dim lo_IncYTD As clsPyIncYTD = Nothing
        Dim lo_LvYTD As clsPyLvYTD
        Dim lo_DedYTD As clsPyDedYTD
        Dim ls_PayDate As String = md_PayDate.ToString("MM/dd/yyyy HH:mm:ss", System.Globalization.CultureInfo.InvariantCulture)  'month first, as Jet reads date literals

        lo_Cmd = New OleDbCommand
        lo_Cmd.Connection = go_Company.Connection
        mo_IncYTDAL.Clear()
        mo_LvYTDAL.Clear()
        mo_DedYTDAL.Clear()

        'get YTD totals for incomes
        lo_Cmd.CommandText = "SELECT Title, ListPosition, IdCoInc, NonMonetary, " _
         & "aPyInc.Calculation, aPyInc.Amount, aPyInc.Hours FROM aPy INNER JOIN " _
         & "(aCoInc INNER JOIN aPyInc ON aCoInc.Id = aPyInc.IdCoInc) " _
         & "ON aPy.Id = aPyInc.IdPy WHERE aPy.IdEm = " & mi_IdEm _
         & " AND aPy.PayDate <= #" & ls_PayDate & "# AND aPy.Status = " & 1 _
         & " ORDER BY ListPosition, IdCoInc "
        lo_Dr = lo_Cmd.ExecuteReader
        li_CoInc = 0
        Try
            Do While lo_Dr.Read
                ' A change of IdCoInc closes the running total for the previous income and starts a
                ' new one.
                If CInt(lo_Dr("IdCoInc")) <> li_CoInc Then
                    'end of each break in income monetary and nonmontary sequential income Id's
                    'separate each break in the sequence by output of the assembled object
                    If li_CoInc <> 0 Then
                        mo_IncYTDAL.Add(lo_IncYTD)
                    End If
                    'get a new Id for next income YTD in the ArrayList
                    li_CoInc = lo_Dr("IdCoInc")
                    lo_IncYTD = New clsPyIncYTD()
                    lo_IncYTD.IdCoInc = lo_Dr("IdCoInc")
                    lo_IncYTD.Title = lo_Dr("Title")
                    lo_IncYTD.NonMonetary = lo_Dr("NonMonetary")
                End If

                ' For pieces and commission, the Hours column is counted as pieces. Calculation types
                ' not listed add only to Amount.
                Select Case CInt(lo_Dr("Calculation"))
                    Case 1, 8
                        'regular or overtime pay
                        lo_IncYTD.Hours += CDec(lo_Dr("Hours"))
                    Case 2
                        'pieces
                        lo_IncYTD.Pieces += CDec(lo_Dr("Hours"))
                    Case 6
                        'commission
                        lo_IncYTD.Pieces += CDec(lo_Dr("Hours"))
                End Select
                ' Amount is accumulated for every row, whatever the calculation type.
                lo_IncYTD.Amount += CDec(lo_Dr("Amount"))
            Loop
        Finally
            lo_Dr.Close()
        End Try
        'add last income in the list to the ArrayList
        If li_CoInc <> 0 Then
            mo_IncYTDAL.Add(lo_IncYTD)
        End If

        'get YTD totals for leaves
        lo_Cmd.CommandText = "SELECT Title, ShortTitle, Abbreviation, " _
         & "ListPosition, IdCoLv, UseEarn, SUM(Amount) as TotalAmount, " _
         & "SUM(AnnualUpdate) as TotalUpdate FROM aPy INNER JOIN " _
         & "(aCoLv INNER JOIN aPyLv ON aCoLv.Id = aPyLv.IdCoLv) " _
         & "ON aPy.Id = aPyLv.IdPy WHERE aPy.IdEm = " & mi_IdEm _
         & " AND aPy.PayDate <= #" & ls_PayDate & "# AND aPy.Status = " & 1 _
         & " GROUP BY Title, ShortTitle, Abbreviation, ListPosition, " _
         & "IdCoLv, UseEarn ORDER BY ListPosition "
        lo_Dr = lo_Cmd.ExecuteReader
        Try
            Do While lo_Dr.Read
                If Not IsDBNull(lo_Dr("IdCoLv")) Then  'leave that is not setup for display
                    lo_LvYTD = New clsPyLvYTD()
                    lo_LvYTD.Title = lo_Dr("Title")
                    lo_LvYTD.ShortTitle = lo_Dr("ShortTitle")
                    lo_LvYTD.Abbreviation = lo_Dr("Abbreviation")
                    lo_LvYTD.IdCoLv = lo_Dr("IdCoLv")
                    lo_LvYTD.UseEarn = CType(lo_Dr("UseEarn"), cEnum.LvUseEarn)
                    lo_LvYTD.AnnualUpdate = lo_Dr("TotalUpdate")
                    lo_LvYTD.Amount = lo_Dr("TotalAmount")
                    mo_LvYTDAL.Add(lo_LvYTD)
                End If
            Loop
        Finally
            lo_Dr.Close()
        End Try

        'get YTD totals for deductions
        lo_Cmd.CommandText = "SELECT Title, ListPosition, IdCoDed, Anchor, Payer, " _
         & "TaxDed, SUM(Pot) AS TotalPot, SUM(Amount) AS TotalAmount " _
         & "FROM aCoDed INNER JOIN (aPy INNER JOIN aPyDed ON aPy.Id = aPyDed.IdPy) " _
         & "ON aCoDed.Id = aPyDed.IdCoDed WHERE aPy.IdEm = " & mi_IdEm _
         & " AND aPy.PayDate <= #" & ls_PayDate & "# AND aPy.Status = " & 1 _
         & " GROUP BY Title, ListPosition, IdCoDed, Anchor, Payer, TaxDed " _
         & "ORDER BY ListPosition"
        lo_Dr = lo_Cmd.ExecuteReader()
        ' The total is reset before the loop so that a repeated call does not double-count it.
        mc_FICAMedYTD = 0
        Try
            Do While lo_Dr.Read
                lo_DedYTD = New clsPyDedYTD()
                lo_DedYTD.Title = lo_Dr("Title")
                lo_DedYTD.IdCoDed = lo_Dr("IdCoDed")
                lo_DedYTD.Payer = CType(lo_Dr("Payer"), cEnum.DedPayer)
                lo_DedYTD.TaxDed = CType(lo_Dr("TaxDed"), cEnum.TaxDed)
                lo_DedYTD.Pot = lo_Dr("TotalPot")
                lo_DedYTD.Amount = lo_Dr("TotalAmount")
                mo_DedYTDAL.Add(lo_DedYTD)
                'add tax deductions to the tax withheld YTD
                If CInt(lo_Dr("Anchor")) = cEnum.DedAnchor.Medicare Or CInt(lo_Dr("Anchor")) = cEnum.DedAnchor.FICA Then
                    mc_FICAMedYTD += lo_DedYTD.Amount
                End If
            Loop
        Finally
            lo_Dr.Close()
        End Try
    End Sub

End Class
