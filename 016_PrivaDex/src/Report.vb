Imports System.Data.OleDb

''' <summary>
''' Report holds only shared functions, and each one returns a new DataSet built for one report.
''' Every query runs on go_Company.Connection. Each result table is built column by column here, so
''' these column names and types are the only contract callers see. A renamed column fails only at
''' run time, at the point where a caller reads it by name.
''' </summary>
Public Class Report

    ''' <summary>
    ''' Title and abbreviation of one income, deduction, compensation, tax, deposit or deposit line
    ''' code, as filled in by GetIdent.
    ''' </summary>
    Private Structure IdentType
        Dim Title As String
        Dim Abbreviation As String
    End Structure

    ''' <summary>
    ''' Lists each pay date that has at least one issued employee check, oldest first, in a table
    ''' named "PayDate". There is no date-range or program-year filter, so dates from every year
    ''' stored in aPy are listed. With no issued checks the table has no rows. A closed company
    ''' database throws CompanyNotOpenException and returns nothing.
    ''' </summary>
    Public Shared Function PayrollDates() As DataSet

        If go_Company.IsOpen Then

            Dim cmd_Sql As New OleDbCommand
            cmd_Sql.Connection = go_Company.Connection
            ' The status is written into the SQL text as the enum's number, because CStr of an
            ' enum gives its underlying value. That number must match what is stored in
            ' aPy.Status. Only this constant goes into the text; the date queries elsewhere pass
            ' their dates as parameters.
            cmd_Sql.CommandText = _
                "SELECT DISTINCT PayDate " & _
                "FROM aPy " & _
                "WHERE Status = " & _
                CStr(RenbeTix.Support.cEnum.CheckStatus.Issued) & " " & _
                "ORDER BY PayDate"

            Dim dat_Reader As New OleDbDataAdapter
            dat_Reader.SelectCommand = cmd_Sql
            Dim ds_Dataset As New DataSet
            dat_Reader.Fill(ds_Dataset, "PayDate")
            Return ds_Dataset

        Else

            Throw New CompanyNotOpenException

        End If

    End Function

    ''' <summary>
    ''' Returns one row per employee check with a pay date from DateStart to DateEnd, both ends
    ''' included by BETWEEN. Unlike PayrollDates, this query has no status filter, so checks of
    ''' every status are listed, and the Status column lets the caller tell them apart. No
    ''' program-year check is made here. The Id column holds the employee Id from aEm, not the check
    ''' Id.
    ''' </summary>
    Public Shared Function PayrollRecords( _
        ByVal DateStart As Date, _
        ByVal DateEnd As Date) As DataSet

        Dim CheckNumber As String
        Dim cmd_Sql As OleDbCommand
        Dim dr_Reader As OleDbDataReader
        Dim ds_Dataset As DataSet
        Dim dr_Row As DataRow

        'Create and name the table in the datset.
        Dim dt_Data As New DataTable("Record")

        'Add columns to the datatable.
        dt_Data.Columns.Add( _
            New DataColumn("Date", _
            Type.GetType("System.DateTime")))
        dt_Data.Columns.Add( _
            New DataColumn("Status", _
            Type.GetType("System.Int32")))
        dt_Data.Columns.Add( _
            New DataColumn("CheckNumber", _
            Type.GetType("System.String")))
        dt_Data.Columns.Add( _
            New DataColumn("Id", _
            Type.GetType("System.Int32")))
        dt_Data.Columns.Add( _
            New DataColumn("SSAN", _
            Type.GetType("System.String")))
        dt_Data.Columns.Add( _
            New DataColumn("LastName", _
            Type.GetType("System.String")))
        dt_Data.Columns.Add( _
            New DataColumn("FirstName", _
            Type.GetType("System.String")))
        dt_Data.Columns.Add( _
            New DataColumn("MiddleName", _
            Type.GetType("System.String")))
        dt_Data.Columns.Add( _
            New DataColumn("NetPay", _
            Type.GetType("System.Decimal")))

        'Create the dataset and add the table to it.
        ds_Dataset = New DataSet
        ds_Dataset.Tables.Add(dt_Data)

        ' The table and DataSet are built before this check. When the company is closed, none of
        ' that is returned; the exception is the only outcome.
        If Not go_Company.IsOpen Then
            Throw New CompanyNotOpenException
        End If

        cmd_Sql = New OleDbCommand
        cmd_Sql.Connection = go_Company.Connection

        ' The comma join with the WHERE test keeps only checks whose IdEm matches an employee Id,
        ' so a check without a matching aEm row is left out. Rows come ordered by pay date and
        ' then by aPy.Id.
        cmd_Sql.CommandText = _
            "SELECT " & _
            "aPy.PayDate, " & _
            "aPy.Status, " & _
            "aPy.CheckNumber, " & _
            "aPy.NetPay, " & _
            "aEm.Id, " & _
            "aEm.SSAN, " & _
            "aEm.LastName, " & _
            "aEm.FirstName, " & _
            "aEm.MiddleName " & _
            "FROM aPy, aEm " & _
            "WHERE aPy.IdEm = aEm.Id " & _
            "AND PayDate BETWEEN ? AND ? " & _
            "ORDER BY PayDate, aPy.Id;"
        ' OleDb binds "?" placeholders by position, not by name. DateStart must therefore be added
        ' first and DateEnd second, and the parameter names play no part in the binding. Swapping
        ' the two Add calls swaps the bounds, and a start after the end matches no rows.
        cmd_Sql.Parameters.Add("@DateStart", OleDbType.Date).Value = DateStart
        cmd_Sql.Parameters.Add("@DateEnd", OleDbType.Date).Value = DateEnd

        dr_Reader = cmd_Sql.ExecuteReader

        With dr_Reader

            While .Read

                ' A check number of -1 is shown as the text "None", and any other number as its
                ' digits. That is why the column is a String. CInt needs the field to hold a
                ' number, so it must not be null.
                Select Case CInt(.Item("CheckNumber"))
                    Case -1 : CheckNumber = "None"
                    Case Else : CheckNumber = CStr(.Item("CheckNumber"))
                End Select

                dr_Row = dt_Data.NewRow
                dr_Row.Item("Date") = .Item("PayDate")
                dr_Row.Item("Status") = .Item("Status")
                dr_Row.Item("CheckNumber") = CheckNumber
                dr_Row.Item("Id") = .Item("Id")
                dr_Row.Item("SSAN") = .Item("SSAN")
                dr_Row.Item("LastName") = .Item("LastName")
                dr_Row.Item("FirstName") = .Item("FirstName")
                dr_Row.Item("MiddleName") = .Item("MiddleName")
                dr_Row.Item("NetPay") = .Item("NetPay")

                dt_Data.Rows.Add(dr_Row)

            End While

            ' The reader is closed before returning so the shared company connection is free for
            ' the next command.
            .Close()

        End With

        Return ds_Dataset

    End Function

    ''' <summary>
    ''' Same as PayrollDates, but for contractor payments in aPa. The result lists distinct pay
    ''' dates of issued payments, oldest first, in a table named "PayDate", with no year filter.
    ''' </summary>
    Public Shared Function Form1099Dates() As DataSet

        If go_Company.IsOpen Then

            Dim cmd_Sql As New OleDbCommand
            cmd_Sql.Connection = go_Company.Connection
            cmd_Sql.CommandText = _
                "SELECT DISTINCT PayDate " & _
                "FROM aPa " & _
                "WHERE Status = " & _
                CStr(RenbeTix.Support.cEnum.CheckStatus.Issued) & " " & _
                "ORDER BY PayDate"

            Dim dat_Reader As New OleDbDataAdapter
            dat_Reader.SelectCommand = cmd_Sql
            Dim ds_Dataset As New DataSet
            dat_Reader.Fill(ds_Dataset, "PayDate")
            Return ds_Dataset

        Else

            Throw New CompanyNotOpenException

        End If

    End Function

    ''' <summary>
    ''' Contractor counterpart of PayrollRecords, with the same table name, the same columns and the
    ''' same "None" rule for check number -1. Payments in aPa are joined to recipients in aRc on
    ''' IdRc. There is no status filter, so every status is listed. The Id column holds the
    ''' recipient Id from aRc.
    ''' </summary>
    Public Shared Function Form1099Records( _
        ByVal DateStart As Date, _
        ByVal DateEnd As Date) As DataSet

        Dim CheckNumber As String
        Dim cmd_Sql As OleDbCommand
        Dim dr_Reader As OleDbDataReader
        Dim ds_Dataset As DataSet
        Dim dr_Row As DataRow

        'Create and name the table in the datset.
        Dim dt_Data As New DataTable("Record")

        'Add columns to the datatable.
        dt_Data.Columns.Add( _
            New DataColumn("Date", _
            Type.GetType("System.DateTime")))
        dt_Data.Columns.Add( _
            New DataColumn("Status", _
            Type.GetType("System.Int32")))
        dt_Data.Columns.Add( _
            New DataColumn("CheckNumber", _
            Type.GetType("System.String")))
        dt_Data.Columns.Add( _
            New DataColumn("Id", _
            Type.GetType("System.Int32")))
        dt_Data.Columns.Add( _
            New DataColumn("SSAN", _
            Type.GetType("System.String")))
        dt_Data.Columns.Add( _
            New DataColumn("LastName", _
            Type.GetType("System.String")))
        dt_Data.Columns.Add( _
            New DataColumn("FirstName", _
            Type.GetType("System.String")))
        dt_Data.Columns.Add( _
            New DataColumn("MiddleName", _
            Type.GetType("System.String")))
        dt_Data.Columns.Add( _
            New DataColumn("NetPay", _
            Type.GetType("System.Decimal")))

        'Create the dataset and add the table to it.
        ds_Dataset = New DataSet
        ds_Dataset.Tables.Add(dt_Data)

        If Not go_Company.IsOpen Then
            Throw New CompanyNotOpenException
        End If

        cmd_Sql = New OleDbCommand
        cmd_Sql.Connection = go_Company.Connection

        cmd_Sql.CommandText = _
            "SELECT " & _
            "aPa.PayDate, " & _
            "aPa.Status, " & _
            "aPa.CheckNumber, " & _
            "aPa.NetPay, " & _
            "aRc.Id, " & _
            "aRc.SSAN, " & _
            "aRc.LastName, " & _
            "aRc.FirstName, " & _
            "aRc.MiddleName " & _
            "FROM aPa, aRc " & _
            "WHERE aPa.IdRc = aRc.Id " & _
            "AND PayDate BETWEEN ? AND ? " & _
            "ORDER BY PayDate, aPa.Id;"
        ' The order is positional, as in PayrollRecords: the start date must be added before the
        ' end date.
        cmd_Sql.Parameters.Add("@DateStart", OleDbType.Date).Value = DateStart
        cmd_Sql.Parameters.Add("@DateEnd", OleDbType.Date).Value = DateEnd

        dr_Reader = cmd_Sql.ExecuteReader

        With dr_Reader

            While .Read

                ' -1 becomes "None", and any other check number is shown as its digits.
                Select Case CInt(.Item("CheckNumber"))
                    Case -1 : CheckNumber = "None"
                    Case Else : CheckNumber = CStr(.Item("CheckNumber"))
                End Select

                dr_Row = dt_Data.NewRow
                dr_Row.Item("Date") = .Item("PayDate")
                dr_Row.Item("Status") = .Item("Status")
                dr_Row.Item("CheckNumber") = CheckNumber
                dr_Row.Item("Id") = .Item("Id")
                dr_Row.Item("SSAN") = .Item("SSAN")
                dr_Row.Item("LastName") = .Item("LastName")
                dr_Row.Item("FirstName") = .Item("FirstName")
                dr_Row.Item("MiddleName") = .Item("MiddleName")
                dr_Row.Item("NetPay") = .Item("NetPay")

                dt_Data.Rows.Add(dr_Row)

            End While

            .Close()

        End With

        Return ds_Dataset

    End Function

    ''' <summary>
    ''' Builds a "Summary" table of Date, Description, Abbreviation, Debit and Credit rows, grouped
    ''' per source date, for the sources chosen by the Include flags. Sections are appended in a
    ''' fixed order: payroll, tax deposits, deduction payments, Form 1099. Each row puts its amount
    ''' on one side and zero on the other. With all flags False the table is returned with no rows.
    ''' </summary>
    Public Shared Function Summary( _
        ByVal DateStart As Date, _
        ByVal DateEnd As Date, _
        ByVal IncludePayroll As Boolean, _
        ByVal IncludeTaxDeposits As Boolean, _
        ByVal IncludeDeductionPayments As Boolean, _
        ByVal IncludeForm1099 As Boolean) As DataSet

        Dim cmd_Sql As OleDbCommand
        Dim dr_Reader As OleDbDataReader
        Dim ds_Dataset As DataSet
        Dim dt_Data As DataTable
        Dim dr_Row As DataRow


        'Create and name the table in the datset.
        dt_Data = New DataTable("Summary")


        'Add columns to the datatable.
        dt_Data.Columns.Add( _
            New DataColumn("Date", _
            Type.GetType("System.DateTime")))
        dt_Data.Columns.Add( _
            New DataColumn("Description", _
            Type.GetType("System.String")))
        dt_Data.Columns.Add( _
            New DataColumn("Abbreviation", _
            Type.GetType("System.String")))
        dt_Data.Columns.Add( _
            New DataColumn("Debit", _
            Type.GetType("System.Decimal")))
        dt_Data.Columns.Add( _
            New DataColumn("Credit", _
            Type.GetType("System.Decimal")))

        'Create the dataset and add the table to it.
        ds_Dataset = New DataSet
        ' The DataSet is assembled before the open and year checks below. Either check throwing
        ' means nothing is returned.
        ds_Dataset.Tables.Add(dt_Data)

        'Throw an exception if the company database is not open.
        If Not go_Company.IsOpen Then Throw New CompanyNotOpenException

        'Throw an exception if the reporting date(s) do not 
        'match the current program year.
        If DateStart.Year.ToString <> go_Program.Year Or _
            DateEnd.Year.ToString <> go_Program.Year Then
            ' Both dates must fall in the program year. A range that runs from December into the
            ' following January throws, even though part of it lies in the program year. The year
            ' is compared as text against go_Program.Year.
            Throw New InvalidReportingDateException
        End If


        'Create an OleDbCommand object for 
        'extracting information from the database.
        cmd_Sql = New OleDbCommand
        ' This one command is reused by the payroll, tax deposit and deduction payment sections.
        ' Each section replaces CommandText and clears Parameters before adding its own two dates,
        ' so no leftover parameter shifts the positional binding.
        cmd_Sql.Connection = go_Company.Connection

        Dim al_Date As ArrayList
        Dim dt_PayrollDate As Date
        Dim i_DpoId As Integer
        Dim i_IncomeCodeId As Integer
        Dim i_DeductionCodeId As Integer
        Dim i_CompensationCodeId As Integer
        Dim i_TaxId As Integer
        Dim i_DeductionLine As Integer
        Dim ident As IdentType

        'Create CoAddups.
        Dim p_AddupPa As clsRpTax.PaAddupType
        Dim p_AddupPmt As clsRpTax.PmtAddupType
        Dim p_AddupPy As clsRpTax.PyAddupType


        'Add the Payroll amounts to the datatable.
        If IncludePayroll Then

            'Create an arraylist to hold the payroll dates to be processed.
            al_Date = New ArrayList

            'Find all the unique PayDate values that match the report date criteria,
            'and add them to the arraylist.
            With cmd_Sql
                ' DISTINCT yields each issued pay date once, however many checks share it, and
                ' each date then produces its own group of rows. There is no ORDER BY, so the
                ' groups follow the order in which the provider returns the dates.
                .CommandText = _
                    "SELECT DISTINCT PayDate " & _
                    "FROM aPy " & _
                    "WHERE PayDate BETWEEN ? AND ? " & _
                    "AND Status = " & CInt(RenbeTix.Support.cEnum.CheckStatus.Issued)
                ' Clearing matters for the sections that follow. Without it, an earlier section's
                ' two dates would stay in the list and the new placeholders would bind to them.
                .Parameters.Clear()
                .Parameters.Add("@DateStart", OleDbType.Date).Value = DateStart
                .Parameters.Add("@DateEnd", OleDbType.Date).Value = DateEnd

                dr_Reader = .ExecuteReader
            End With

            While dr_Reader.Read
                al_Date.Add(CDate(dr_Reader.Item("PayDate")))
            End While

            ' All dates are collected and the reader is closed before any per-date work. PyAddup
            ' and GetIdent run their own commands on the same connection, and they must not do so
            ' while this reader is still open.
            dr_Reader.Close()

            If al_Date.Count > 0 Then

                'Process the payrolls in the arraylist.
                For Each dt_PayrollDate In al_Date

                    'Add-up the Payroll amounts.
                    p_AddupPy = clsRpTax.PyAddup(dt_PayrollDate, dt_PayrollDate, False, False)

                    'Add the Payroll income amounts to datatable.
                    For i_IncomeCodeId = 1 To p_AddupPy.IncData.GetUpperBound(0)

                        'If the code has an amount other then zero and the 
                        'amount does not need calculated before it is
                        'reported, then add a details row to the datatable.
                        If p_AddupPy.IncData(i_IncomeCodeId).HasIncData _
                            And p_AddupPy.IncData(i_IncomeCodeId).Amount = 0 = False Then

                            'Retrieve the income code title and abbreviation
                            ident = GetIdent(i_IncomeCodeId, RenbeTix.Support.cEnum.ExFamily.Income)

                            'Create a new income summary row 
                            'in the datatable using the payroll date,
                            'code title, code abbreviation, the income
                            'amount for debit, and zero for credit.
                            dr_Row = dt_Data.NewRow
                            ' Each IncData index is passed to GetIdent as the income code Id, so
                            ' the array is laid out by code Id and index 0 is never visited. The
                            ' condition above reads as (Amount = 0) = False, because = binds left
                            ' to right, so it means a nonzero amount. Both sides of And are
                            ' evaluated. Nonmonetary income is not excluded here, so it is debited
                            ' in this loop and credited again further down.
                            dr_Row.Item("Date") = dt_PayrollDate
                            dr_Row.Item("Description") = ident.Title
                            dr_Row.Item("Abbreviation") = ident.Abbreviation
                            dr_Row.Item("Debit") = p_AddupPy.IncData(i_IncomeCodeId).Amount
                            dr_Row.Item("Credit") = 0
                            dt_Data.Rows.Add(dr_Row)

                        End If

                    Next


                    'Add the Payroll, employer paid, deduction amounts to datatable.
                    For i_DeductionCodeId = 1 To p_AddupPy.DedData.GetUpperBound(0)

                        'If the code has an amount other then zero, the 
                        'amount does not need calculated before it is
                        'reported, and the deduction's payer is the company, 
                        'then add a details row to the datatable.
                        If p_AddupPy.DedData(i_DeductionCodeId).HasDedData And _
                            p_AddupPy.DedData(i_DeductionCodeId).Amount = 0 = False AndAlso _
                            p_AddupPy.DedData(i_DeductionCodeId).Payer = RenbeTix.Support.cEnum.DedPayer.Company Then

                            'Retrieve the deduction code title and abbreviation
                            ident = GetIdent(i_DeductionCodeId, RenbeTix.Support.cEnum.ExFamily.Deduction)

                            'Create a new employer paid deduction summary row 
                            'in the datatable using the payroll date,
                            'code title, code abbreviation, the deduction
                            'amount for debit, and zero for credit.
                            dr_Row = dt_Data.NewRow
                            ' Only deductions whose payer is the company are debited. The DedData
                            ' index is used as the aCoDed Id for the title lookup.
                            dr_Row.Item("Date") = dt_PayrollDate
                            dr_Row.Item("Description") = ident.Title
                            dr_Row.Item("Abbreviation") = ident.Abbreviation
                            dr_Row.Item("Debit") = p_AddupPy.DedData(i_DeductionCodeId).Amount
                            dr_Row.Item("Credit") = 0
                            dt_Data.Rows.Add(dr_Row)

                        End If

                    Next

                    'Add the net pay amount to datatable.
                    'Create a new net pay summary row in the datatable 
                    'using the payroll date, the commonly used
                    'net pay abbreviation, zero for debit, 
                    'and the net pay amount for credit.
                    dr_Row = dt_Data.NewRow
                    ' Net pay is a single credit row per pay date, taken from TotalNet across all
                    ' checks of that date. There is no code to look up, so Description and
                    ' Abbreviation both hold the fixed text "Net Pay".
                    dr_Row.Item("Date") = dt_PayrollDate
                    dr_Row.Item("Description") = "Net Pay"
                    dr_Row.Item("Abbreviation") = "Net Pay"
                    dr_Row.Item("Debit") = 0
                    dr_Row.Item("Credit") = p_AddupPy.TotalNet
                    dt_Data.Rows.Add(dr_Row)


                    'Add the Payroll, employee paid, deduction amounts to datatable.
                    For i_DeductionCodeId = 1 To p_AddupPy.DedData.GetUpperBound(0)

                        'If the code has an amount other then zero and the 
                        'amount does not need calculated before it is
                        'reported, then add a details row to the datatable.
                        If p_AddupPy.DedData(i_DeductionCodeId).HasDedData And _
                            p_AddupPy.DedData(i_DeductionCodeId).Amount = 0 = False Then

                            'Retrieve the deduction code title and abbreviation
                            ident = GetIdent(i_DeductionCodeId, RenbeTix.Support.cEnum.ExFamily.Deduction)

                            'Create a new employee paid deduction summary row 
                            'in the datatable using the payroll date,
                            'code title, code abbreviation, zero for debit,
                            'and the deduction amount for credit.
                            dr_Row = dt_Data.NewRow
                            ' This loop has no payer test, so every nonzero deduction is credited,
                            ' including the company-paid ones already debited above. For example,
                            ' a 50 company-paid deduction gives Debit 50 in the earlier loop and
                            ' Credit 50 here. A 200 employee deduction gives only Credit 200.
                            dr_Row.Item("Date") = dt_PayrollDate
                            dr_Row.Item("Description") = ident.Title
                            dr_Row.Item("Abbreviation") = ident.Abbreviation
                            dr_Row.Item("Debit") = 0
                            dr_Row.Item("Credit") = p_AddupPy.DedData(i_DeductionCodeId).Amount
                            dt_Data.Rows.Add(dr_Row)

                        End If

                    Next

                    'Add the Payroll, nonmonetary income amounts to datatable.
                    For i_IncomeCodeId = 1 To p_AddupPy.IncData.GetUpperBound(0)

                        'If the code has an amount other then zero, the 
                        'amount is nonmonetary, and the amount does not
                        'need calculated before it is reported, then add
                        'a details row to the datatable.
                        If p_AddupPy.IncData(i_IncomeCodeId).HasIncData And _
                            p_AddupPy.IncData(i_IncomeCodeId).Amount = 0 = False AndAlso _
                            p_AddupPy.IncData(i_IncomeCodeId).IsNonMonetary Then

                            'Retrieve the income code title and abbreviation
                            ident = GetIdent(i_IncomeCodeId, RenbeTix.Support.cEnum.ExFamily.Income)

                            'Create a new nonmonetary income summary row 
                            'in the datatable using the payroll date,
                            'code title, code abbreviation, zero for debit,
                            'and the income amount for credit.
                            dr_Row = dt_Data.NewRow
                            ' Nonmonetary income was already debited in the first income loop, and
                            ' this loop credits the same amount. A nonmonetary amount of 75
                            ' therefore shows as Debit 75 and Credit 75 for the date.
                            dr_Row.Item("Date") = dt_PayrollDate
                            dr_Row.Item("Description") = ident.Title
                            dr_Row.Item("Abbreviation") = ident.Abbreviation
                            dr_Row.Item("Debit") = 0
                            dr_Row.Item("Credit") = p_AddupPy.IncData(i_IncomeCodeId).Amount
                            dt_Data.Rows.Add(dr_Row)

                        End If

                    Next

                Next

            End If

        End If


        'Add the Tax Deposit amounts to the datatable.
        If IncludeTaxDeposits Then

            'Create an arraylist to hold the tax deposit dates to be processed.
            al_Date = New ArrayList

            'Find all the unique payment dates that match the report date criteria,
            'and add them to the arraylist.
            With cmd_Sql
                ' Tax deposits and deduction payments come from the same aCoDpo and aPmt join.
                ' They differ only in the TaxDed value written into the SQL. Only issued payments
                ' count, and each payment date is listed once.
                .CommandText = _
                    "SELECT DISTINCT DateOfPayment " & _
                    "FROM aCoDpo INNER JOIN aPmt ON aCoDpo.Id = aPmt.IdCoDpo " & _
                    "WHERE DateOfPayment BETWEEN ? AND ? " & _
                    "AND aPmt.Status = " & CInt(RenbeTix.Support.cEnum.CheckStatus.Issued) & _
                    " AND TaxDed = " & CInt(RenbeTix.Support.cEnum.TaxDed.Tax)
                ' The command still holds the payroll section's parameters at this point. Clearing
                ' them keeps the two dates below bound to the two placeholders.
                .Parameters.Clear()
                .Parameters.Add("@DateStart", OleDbType.Date).Value = DateStart
                .Parameters.Add("@DateEnd", OleDbType.Date).Value = DateEnd

                dr_Reader = .ExecuteReader
            End With

            While dr_Reader.Read
                ' The reader is drained into the list and closed before PmtAddup and GetIdent use
                ' the connection.
                al_Date.Add(CDate(dr_Reader.Item("DateOfPayment")))
            End While

            dr_Reader.Close()

            If al_Date.Count > 0 Then

                'Process the tax deposits in the arraylist.
                For Each dt_PayrollDate In al_Date

                    'Add-up the Tax Deposit amounts.
                    p_AddupPmt = clsRpTax.PmtAddup(dt_PayrollDate, dt_PayrollDate)

                    'Add the Tax Deposit amounts to datatable.
                    For i_DpoId = 1 To p_AddupPmt.CoDpoData.GetUpperBound(0)

                        'If the code does not have an amount of zero 
                        'and is a tax code, then add a detail
                        'row for each line and one for the amount.
                        If p_AddupPmt.CoDpoData(i_DpoId).HasDpoData = True And _
                            p_AddupPmt.CoDpoData(i_DpoId).PaymentAmount = 0 = False AndAlso _
                            p_AddupPmt.CoDpoData(i_DpoId).TaxDed = RenbeTix.Support.cEnum.TaxDed.Tax Then

                            ' PmtAddup returns every deposit and payment code paid on the date,
                            ' tax and deduction alike. The TaxDed test above keeps deduction codes
                            ' out of this section, so they are not reported twice when both
                            ' sections are included. Each LineData index is passed to GetIdent as
                            ' the aCoDpoLine Id, and index 0 is skipped.
                            For i_DeductionLine = 1 To p_AddupPmt.CoDpoData(i_DpoId).LineData.GetUpperBound(0)


                                'If the line amount is not zero then retrieve
                                'the line title and abbreviation.
                                'Add the values to a row in the summaries
                                'datatable with the Debit value set to the
                                'line amount and the Credit value set to zero.
                                If p_AddupPmt.CoDpoData(i_DpoId).LineData(i_DeductionLine).Amount = 0 = False Then

                                    'Retrieve the deduction line title and abbreviation
                                    ident = GetIdent(i_DeductionLine, RenbeTix.Support.cEnum.ExFamily.DpoLine)

                                    'Create a new deduction line summary row 
                                    'in the datatable using the Payment Date,
                                    'the deduction line title, line abbreviation,
                                    'the line amount for debit, and zero for credit.
                                    dr_Row = dt_Data.NewRow
                                    ' Every nonzero line is debited here, refund lines included.
                                    ' Refund lines are credited again in the last loop of this
                                    ' block.
                                    dr_Row.Item("Date") = dt_PayrollDate
                                    dr_Row.Item("Description") = ident.Title
                                    dr_Row.Item("Abbreviation") = ident.Abbreviation
                                    dr_Row.Item("Debit") = p_AddupPmt.CoDpoData(i_DpoId).LineData(i_DeductionLine).Amount
                                    dr_Row.Item("Credit") = 0
                                    dt_Data.Rows.Add(dr_Row)

                                End If

                            Next

                            'Add the tax deposit detail row to datatable.


                            'Retrieve the deduction code title and abbreviation
                            ident = GetIdent(i_DpoId, RenbeTix.Support.cEnum.ExFamily.DpoAmount)

                            'Create a new deduction total summary row 
                            'in the datatable using the Payment Date,
                            'the deduction code title and abbreviation, 
                            'and zero for debit, and the amount for credit.
                            dr_Row = dt_Data.NewRow
                            ' One credit row per deposit code carries its PaymentAmount. The
                            ' CoDpoData index is passed to GetIdent as the aCoDpo Id. For this
                            ' family the abbreviation is always the literal "<None>" from the
                            ' lookup query.
                            dr_Row.Item("Date") = dt_PayrollDate
                            dr_Row.Item("Description") = ident.Title
                            dr_Row.Item("Abbreviation") = ident.Abbreviation
                            dr_Row.Item("Debit") = 0
                            dr_Row.Item("Credit") = p_AddupPmt.CoDpoData(i_DpoId).PaymentAmount
                            dt_Data.Rows.Add(dr_Row)


                            'Process the detail rows.
                            For i_DeductionLine = 1 To p_AddupPmt.CoDpoData(i_DpoId).LineData.GetUpperBound(0)


                                'If the line is a refund, then add a detail
                                'row to the datatable.
                                If p_AddupPmt.CoDpoData(i_DpoId).LineData(i_DeductionLine).Amount = 0 = False AndAlso _
                                    p_AddupPmt.CoDpoData(i_DpoId).LineData(i_DeductionLine).IsRefund Then

                                    'Retrieve the deduction line title and abbreviation
                                    ident = GetIdent(i_DeductionLine, RenbeTix.Support.cEnum.ExFamily.DpoLineRefund)

                                    'Create a new detail deduction refund summary row 
                                    'in the datatable using the Payment Date,
                                    'the deduction line title and abbreviation, 
                                    'and the tax amount for credit.
                                    dr_Row = dt_Data.NewRow
                                    ' A refund line was debited in the first line loop and is
                                    ' credited here as well. For example, a refund line of 30
                                    ' gives Debit 30 and Credit 30, and the payment's own credit
                                    ' row above still carries PaymentAmount.
                                    dr_Row.Item("Date") = dt_PayrollDate
                                    dr_Row.Item("Description") = ident.Title
                                    dr_Row.Item("Abbreviation") = ident.Abbreviation
                                    dr_Row.Item("Debit") = 0
                                    dr_Row.Item("Credit") = p_AddupPmt.CoDpoData(i_DpoId).LineData(i_DeductionLine).Amount
                                    dt_Data.Rows.Add(dr_Row)

                                End If

                            Next


                        End If

                    Next

                Next

            End If

        End If


        'Add the Deduction Payment amounts to the datatable.
        If IncludeDeductionPayments Then

            'Create an arraylist to hold the deduction payment dates to be processed.
            al_Date = New ArrayList

            'Find all the unique payment dates that match the report date criteria,
            'and add them to the arraylist.
            With cmd_Sql
                ' Same query as the tax deposit section, except that TaxDed selects deduction
                ' codes.
                .CommandText = _
                    "SELECT DISTINCT DateOfPayment " & _
                    "FROM aCoDpo INNER JOIN aPmt ON aCoDpo.Id = aPmt.IdCoDpo " & _
                    "WHERE DateOfPayment BETWEEN ? AND ? " & _
                    "AND aPmt.Status = " & CInt(RenbeTix.Support.cEnum.CheckStatus.Issued) & _
                    " AND TaxDed = " & CInt(RenbeTix.Support.cEnum.TaxDed.Deduction)
                ' The cleared list keeps these two dates bound to the two placeholders, as in the
                ' tax deposit section.
                .Parameters.Clear()
                .Parameters.Add("@DateStart", OleDbType.Date).Value = DateStart
                .Parameters.Add("@DateEnd", OleDbType.Date).Value = DateEnd

                dr_Reader = .ExecuteReader
            End With

            While dr_Reader.Read
                al_Date.Add(CDate(dr_Reader.Item("DateOfPayment")))
            End While

            dr_Reader.Close()

            If al_Date.Count > 0 Then

                'Process the deduction payments in the arraylist.
                For Each dt_PayrollDate In al_Date

                    'Add-up the Deduction Payment amounts for the payment date.
                    p_AddupPmt = clsRpTax.PmtAddup(dt_PayrollDate, dt_PayrollDate)

                    'Add the deduction payment to datatable.
                    For i_DpoId = 1 To p_AddupPmt.CoDpoData.GetUpperBound(0)

                        'If the code does not have an amount of zero 
                        'and is a deduction code, then add a detail
                        'row for each line and one for the amount.
                        If p_AddupPmt.CoDpoData(i_DpoId).HasDpoData = True And _
                            p_AddupPmt.CoDpoData(i_DpoId).PaymentAmount = 0 = False AndAlso _
                            p_AddupPmt.CoDpoData(i_DpoId).TaxDed = RenbeTix.Support.cEnum.TaxDed.Deduction Then

                            ' The TaxDed test keeps tax codes out of this section, mirroring the
                            ' tax deposit block. Line indexes are the aCoDpoLine Ids, and index 0
                            ' is skipped.
                            For i_DeductionLine = 1 To p_AddupPmt.CoDpoData(i_DpoId).LineData.GetUpperBound(0)


                                'If the line amount is not set to zero 
                                'then retrieve the line title
                                'and abbreviation.  Add the values to a row
                                'in the summaries datatable with the Debit 
                                'value set to the line amount and the Credit
                                'value set to zero.
                                If p_AddupPmt.CoDpoData(i_DpoId).LineData(i_DeductionLine).Amount = 0 = False Then

                                    'Retrieve the deduction line title and abbreviation
                                    ident = GetIdent(i_DeductionLine, RenbeTix.Support.cEnum.ExFamily.DpoLine)

                                    'Create a new detail deduction summary row 
                                    'in the datatable using the Payment Date,
                                    'the deduction line title and abbreviation, 
                                    'the deduction line amount for debit,
                                    'and zero for credit.
                                    dr_Row = dt_Data.NewRow
                                    ' Every nonzero line is debited, refund lines included.
                                    dr_Row.Item("Date") = dt_PayrollDate
                                    dr_Row.Item("Description") = ident.Title
                                    dr_Row.Item("Abbreviation") = ident.Abbreviation
                                    dr_Row.Item("Debit") = p_AddupPmt.CoDpoData(i_DpoId).LineData(i_DeductionLine).Amount
                                    dr_Row.Item("Credit") = 0
                                    dt_Data.Rows.Add(dr_Row)

                                End If

                            Next


                            'Add the deduction payment detail row to datatable.


                            'Retrieve the deduction code title and abbreviation
                            ident = GetIdent(i_DpoId, RenbeTix.Support.cEnum.ExFamily.DpoAmount)

                            'Create a new deduction total summary row 
                            'in the datatable using the Payment Date,
                            'the deduction code title and abbreviation, 
                            'and zero for debit, and the amount for credit.
                            dr_Row = dt_Data.NewRow
                            ' The payment's total goes to Credit, and it is titled from aCoDpo
                            ' with "<None>" as the abbreviation.
                            dr_Row.Item("Date") = dt_PayrollDate
                            dr_Row.Item("Description") = ident.Title
                            dr_Row.Item("Abbreviation") = ident.Abbreviation
                            dr_Row.Item("Debit") = 0
                            dr_Row.Item("Credit") = p_AddupPmt.CoDpoData(i_DpoId).PaymentAmount
                            dt_Data.Rows.Add(dr_Row)


                            'Process the detail rows.
                            For i_DeductionLine = 1 To p_AddupPmt.CoDpoData(i_DpoId).LineData.GetUpperBound(0)


                                'If the line is a refund, then add a detail
                                'row to the datatable.
                                If p_AddupPmt.CoDpoData(i_DpoId).LineData(i_DeductionLine).Amount = 0 = False AndAlso _
                                    p_AddupPmt.CoDpoData(i_DpoId).LineData(i_DeductionLine).IsRefund Then

                                    'Retrieve the deduction line title and abbreviation
                                    ident = GetIdent(i_DeductionLine, RenbeTix.Support.cEnum.ExFamily.DpoLineRefund)

                                    'Create a new detail deduction refund summary row 
                                    'in the datatable using the Payment Date,
                                    'the deduction line title and abbreviation, 
                                    'and the deduction line amount for credit.
                                    dr_Row = dt_Data.NewRow
                                    ' Refund lines are credited here, on top of the debit each one
                                    ' already received above.
                                    dr_Row.Item("Date") = dt_PayrollDate
                                    dr_Row.Item("Description") = ident.Title
                                    dr_Row.Item("Abbreviation") = ident.Abbreviation
                                    dr_Row.Item("Debit") = 0
                                    dr_Row.Item("Credit") = p_AddupPmt.CoDpoData(i_DpoId).LineData(i_DeductionLine).Amount
                                    dt_Data.Rows.Add(dr_Row)

                                End If

                            Next

                        End If

                    Next

                Next

            End If

        End If


        'Add the Form 1099 amounts to the datatable.
        If IncludeForm1099 Then

            'Create an arraylist to hold the payroll dates to be processed.
            al_Date = New ArrayList

            'Create another OleDbCommand object for 
            'extracting information from the database.
            cmd_Sql = New OleDbCommand
            ' A new command is created for this section, so its parameter list starts empty and
            ' needs no Clear.
            cmd_Sql.Connection = go_Company.Connection

            'Find all the unique PayDate values that match the report date criteria,
            'and add them to the arraylist.
            With cmd_Sql
                ' Contractor payments live in aPa. Each issued pay date in range is listed once,
                ' with no ORDER BY.
                .CommandText = _
                    "SELECT DISTINCT PayDate " & _
                    "FROM aPa " & _
                    "WHERE PayDate BETWEEN ? AND ? " & _
                    "AND Status = " & CInt(RenbeTix.Support.cEnum.CheckStatus.Issued)
                .Parameters.Add("@DateStart", OleDbType.Date).Value = DateStart
                .Parameters.Add("@DateEnd", OleDbType.Date).Value = DateEnd

                dr_Reader = .ExecuteReader
            End With

            While dr_Reader.Read
                al_Date.Add(CDate(dr_Reader.Item("PayDate")))
            End While

            ' Closed before PaAddup and GetIdent query the same connection.
            dr_Reader.Close()

            If al_Date.Count > 0 Then

                'Process the payrolls in the arraylist.
                For Each dt_PayrollDate In al_Date

                    'Add-up the Payroll amounts.
                    p_AddupPa = clsRpTax.PaAddup(dt_PayrollDate, dt_PayrollDate, False)

                    'Add the Payroll compensation amounts to datatable.
                    For i_CompensationCodeId = 1 To p_AddupPa.CmpData.GetUpperBound(0)

                        'If the code has an amount other then zero and the 
                        'amount does not need calculated before it is
                        'reported, then add a details row to the datatable.
                        If p_AddupPa.CmpData(i_CompensationCodeId).HasCmpData And _
                            p_AddupPa.CmpData(i_CompensationCodeId).Amount = 0 = False Then

                            'Retrieve the compensation code title and abbreviation
                            ident = GetIdent(i_CompensationCodeId, RenbeTix.Support.cEnum.ExFamily.Compensation)

                            'Create a new compensation summary row 
                            'in the datatable using the payroll date,
                            'code title, code abbreviation, the compensation
                            'amount for debit, and zero for credit.
                            dr_Row = dt_Data.NewRow
                            ' Each CmpData index is passed to GetIdent as the compensation code
                            ' Id, and index 0 is skipped. Nonmonetary compensation is debited here
                            ' too and credited again in the last loop.
                            dr_Row.Item("Date") = dt_PayrollDate
                            dr_Row.Item("Description") = ident.Title
                            dr_Row.Item("Abbreviation") = ident.Abbreviation
                            dr_Row.Item("Debit") = p_AddupPa.CmpData(i_CompensationCodeId).Amount
                            dr_Row.Item("Credit") = 0
                            dt_Data.Rows.Add(dr_Row)

                        End If

                    Next

                    'Add the net pay amount to datatable.
                    'Create a new net pay summary row in the datatable 
                    'using the payroll date, the commonly used
                    'net pay abbreviation, zero for debit, 
                    'and the net pay amount for credit.
                    dr_Row = dt_Data.NewRow
                    ' One net pay credit per date, taken from the contractor add-up's TotalNet.
                    dr_Row.Item("Date") = dt_PayrollDate
                    dr_Row.Item("Description") = "Net Pay"
                    dr_Row.Item("Abbreviation") = "Net Pay"
                    dr_Row.Item("Debit") = 0
                    dr_Row.Item("Credit") = p_AddupPa.TotalNet
                    dt_Data.Rows.Add(dr_Row)

                    'Add the taxes amounts to datatable.
                    For i_TaxId = 1 To p_AddupPa.TaxData.GetUpperBound(0)


                        'If the code has an amount other then zero and the 
                        'amount does not need calculated before it is
                        'reported, then add a details row to the datatable.
                        If p_AddupPa.TaxData(i_TaxId).HasTaxData And _
                            p_AddupPa.TaxData(i_TaxId).Amount = 0 = False Then

                            'Retrieve the tax title and abbreviation
                            ident = GetIdent(i_TaxId, RenbeTix.Support.cEnum.ExFamily.Tax)

                            'Create a new tax summary row 
                            'in the datatable using the payroll date,
                            'code title, code abbreviation, zero for debit,
                            'and the tax amount for credit.
                            dr_Row = dt_Data.NewRow
                            ' Taxes from the contractor add-up are credited, and each TaxData
                            ' index is used as the aCoTax Id.
                            dr_Row.Item("Date") = dt_PayrollDate
                            dr_Row.Item("Description") = ident.Title
                            dr_Row.Item("Abbreviation") = ident.Abbreviation
                            dr_Row.Item("Debit") = 0
                            dr_Row.Item("Credit") = p_AddupPa.TaxData(i_TaxId).Amount
                            dt_Data.Rows.Add(dr_Row)

                        End If

                    Next

                    'Add the Payroll, nonmonetary compensation amounts to datatable.
                    For i_CompensationCodeId = 1 To p_AddupPa.CmpData.GetUpperBound(0)

                        'If the code has an amount other then zero, the 
                        'amount is nonmonetary, and the amount does not
                        'need calculated before it is reported, then add
                        'a details row to the datatable.
                        If p_AddupPa.CmpData(i_CompensationCodeId).HasCmpData And _
                            p_AddupPa.CmpData(i_CompensationCodeId).Amount = 0 = False AndAlso _
                            p_AddupPa.CmpData(i_CompensationCodeId).IsNonMonetary Then

                            'Retrieve the compensation code title and abbreviation
                            ident = GetIdent(i_CompensationCodeId, RenbeTix.Support.cEnum.ExFamily.Compensation)

                            'Create a new nonmonetary compensation summary row 
                            'in the datatable using the payroll date,
                            'code title, code abbreviation, zero for debit,
                            'and the compensation amount for credit.
                            dr_Row = dt_Data.NewRow
                            ' Nonmonetary compensation already debited in the first loop is
                            ' credited here for the same amount.
                            dr_Row.Item("Date") = dt_PayrollDate
                            dr_Row.Item("Description") = ident.Title
                            dr_Row.Item("Abbreviation") = ident.Abbreviation
                            dr_Row.Item("Debit") = 0
                            dr_Row.Item("Credit") = p_AddupPa.CmpData(i_CompensationCodeId).Amount
                            dt_Data.Rows.Add(dr_Row)

                        End If

                    Next

                Next

            End If

        End If

        ' The DataSet is returned even when no section added a row.
        Return ds_Dataset

    End Function

    ''' <summary>
    ''' Builds a "Detail" table with one row per nonzero amount on each issued check or payment,
    ''' carrying the payee's identity and check details on every row. It follows the same
    ''' program-year rule and the same section order as Summary. Id holds the code Id, or 0 on net
    ''' pay and payment total rows. Type holds a ppxEnum.ReportingType value for the kind of row.
    ''' </summary>
    Public Shared Function Detail( _
        ByVal DateStart As Date, _
        ByVal DateEnd As Date, _
        ByVal IncludePayroll As Boolean, _
        ByVal IncludeTaxDeposits As Boolean, _
        ByVal IncludeDeductionPayments As Boolean, _
        ByVal IncludeForm1099 As Boolean) As DataSet

        Dim cmd_Sql As OleDbCommand
        Dim da_Adapter As OleDbDataAdapter
        Dim ds_Dataset As DataSet
        Dim dt_Data As DataTable
        Dim dt_Temp As DataTable
        Dim dr_Row As DataRow
        Dim r_Temp As DataRow
        Dim dec_Calculation As Decimal




        'Create and name the table in the datset.
        dt_Data = New DataTable("Detail")

        'Add columns to the datatable.
        dt_Data.Columns.Add( _
            New DataColumn("Date", _
            Type.GetType("System.DateTime")))
        dt_Data.Columns.Add( _
            New DataColumn("CheckNumber", _
            Type.GetType("System.String")))
        dt_Data.Columns.Add( _
            New DataColumn("CheckingAccountId", _
            Type.GetType("System.Int32")))
        dt_Data.Columns.Add( _
            New DataColumn("SSAN", _
            Type.GetType("System.String")))
        dt_Data.Columns.Add( _
            New DataColumn("LastName", _
            Type.GetType("System.String")))
        dt_Data.Columns.Add( _
            New DataColumn("FirstName", _
            Type.GetType("System.String")))
        dt_Data.Columns.Add( _
            New DataColumn("MiddleName", _
            Type.GetType("System.String")))
        dt_Data.Columns.Add( _
            New DataColumn("Id", _
            Type.GetType("System.Int32")))
        dt_Data.Columns.Add( _
            New DataColumn("Type", _
            Type.GetType("System.Int32")))
        dt_Data.Columns.Add( _
            New DataColumn("Description", _
            Type.GetType("System.String")))
        dt_Data.Columns.Add( _
            New DataColumn("Abbreviation", _
            Type.GetType("System.String")))
        dt_Data.Columns.Add( _
            New DataColumn("Debit", _
            Type.GetType("System.Decimal")))
        dt_Data.Columns.Add( _
            New DataColumn("Credit", _
            Type.GetType("System.Decimal")))

        'Create the dataset and add the table to it.
        ds_Dataset = New DataSet
        ds_Dataset.Tables.Add(dt_Data)

        'Throw an exception if the company database is not open.
        If Not go_Company.IsOpen Then Throw New CompanyNotOpenException

        'Throw an exception if the reporting date(s) do not 
        'match the current program year.
        If DateStart.Year.ToString <> go_Program.Year Or _
            DateEnd.Year.ToString <> go_Program.Year Then
            ' Both dates must lie in the program year, the same rule as in Summary.
            Throw New InvalidReportingDateException
        End If


        'Create an OleDbCommand object for 
        'extracting information from the database.
        cmd_Sql = New OleDbCommand
        ' One command serves all four sections. Each section clears Parameters before adding its
        ' dates.
        cmd_Sql.Connection = go_Company.Connection


        'Add the Payroll amounts to the datatable.
        If IncludePayroll Then

            With cmd_Sql
                ' Only check Ids are fetched here; every other value comes from loading clsPy and
                ' clsEm for each check. Rows are ordered by pay date and then by the employee's
                ' ListPosition, and that order carries into the result table.
                .CommandText = _
                    "SELECT aPy.Id " & _
                    "FROM aEm INNER JOIN aPy ON aEm.Id = aPy.IdEm " & _
                    "WHERE PayDate BETWEEN ? AND ? " & _
                    "AND aPy.Status = " & CInt(RenbeTix.Support.cEnum.CheckStatus.Issued) & _
                    " ORDER BY aPy.PayDate, aEm.ListPosition"
                .Parameters.Clear()
                .Parameters.Add("@DateStart", OleDbType.Date).Value = DateStart
                .Parameters.Add("@DateEnd", OleDbType.Date).Value = DateEnd
            End With

            'Create a new OleDbDataAdapter and assign it the OleDbCommand object.
            da_Adapter = New OleDbDataAdapter
            da_Adapter.SelectCommand = cmd_Sql

            'Create a DataTable to contain the returned values from the database.
            dt_Temp = New DataTable

            'Populate the DataTable object with values.
            da_Adapter.Fill(dt_Temp)

            ' Fill has already read every Id and released the connection. The constructors and
            ' GetIdent calls inside this loop can therefore run their own queries.
            For Each r_Temp In dt_Temp.Rows

                'Create a Payroll class object.
                Dim p_Pay As New clsPy(CInt(r_Temp.Item("Id")), False)

                'Create an Employee class object from the Payroll class object.
                Dim p_Employee As New clsEm(p_Pay.IdEm, False)

                ' Worked out once per check and reused on every row of that check: -1 becomes
                ' "None", and any other number is shown as its digits.
                Dim s_CheckNumber As String
                Select Case p_Pay.CheckNumber
                    Case -1 : s_CheckNumber = "None"
                    Case Else : s_CheckNumber = CStr(p_Pay.CheckNumber)
                End Select

                ' Every use of ident below assigns it first from GetIdent, so no row carries a
                ' title from a previous check.
                Dim ident As IdentType

                'Add the Payroll income amounts to datatable.
                For Each p_Income As clsPyInc In p_Pay.IncAL

                    'If the code does not have an amount of zero, then
                    'add the values to a row in the details datatable.
                    If p_Income.Amount = 0 = False Then

                        'Retrieve the income code title and abbreviation
                        ident = GetIdent(p_Income.IdCoInc, RenbeTix.Support.cEnum.ExFamily.Income)

                        'Create a new income detail row 
                        'in the datatable and populate the fields.
                        dr_Row = dt_Data.NewRow

                        'Date
                        dr_Row.Item("Date") = p_Pay.PayDate

                        'CheckNumber
                        dr_Row.Item("CheckNumber") = s_CheckNumber

                        'CheckingAccountId
                        dr_Row.Item("CheckingAccountId") = p_Pay.IdCkAct

                        'SSAN
                        dr_Row.Item("SSAN") = p_Employee.SSAN

                        'LastName
                        dr_Row.Item("LastName") = p_Employee.Name.Last

                        'FirstName
                        dr_Row.Item("FirstName") = p_Employee.Name.First

                        'MiddleName
                        dr_Row.Item("MiddleName") = p_Employee.Name.Middle

                        'Id
                        dr_Row.Item("Id") = p_Income.IdCoInc

                        'Type
                        dr_Row.Item("Type") = ppxEnum.ReportingType.Income

                        'Description
                        dr_Row.Item("Description") = ident.Title

                        'Abbreviation
                        dr_Row.Item("Abbreviation") = ident.Abbreviation

                        'Debit
                        dr_Row.Item("Debit") = p_Income.Amount

                        'Credit
                        dr_Row.Item("Credit") = 0
                        ' Income rows carry the employee's identity and the income code Id, with
                        ' the amount on the Debit side.
                        dt_Data.Rows.Add(dr_Row)

                    End If

                Next


                'Add the Payroll, employer paid, deduction amounts to datatable.
                For Each p_Deduction As clsPyDed In p_Pay.DedAL

                    'If the company is the payer, then
                    'add a detail row to the datatable.
                    If p_Deduction.Payer = RenbeTix.Support.cEnum.DedPayer.Company Then

                        'If the calculation value equals 15 then
                        'evaluate the formula and store the result.
                        If p_Deduction.Calculation = 15 Then
                            ' A deduction with Calculation 15 has its amount evaluated by
                            ' clsPy.CalculateCoDed at the pay date. Every other deduction uses its
                            ' stored Amount. The zero test below applies to this result, not to
                            ' the stored Amount.
                            dec_Calculation = clsPy.CalculateCoDed(p_Deduction, p_Pay.PayDate)
                        Else
                            dec_Calculation = p_Deduction.Amount
                        End If

                        'If the amount does not equal zero, then
                        'add the values to a row in the details datatable.
                        If dec_Calculation = 0 = False Then

                            'Retrieve the deduction code title and abbreviation
                            ident = GetIdent(p_Deduction.IdCoDed, RenbeTix.Support.cEnum.ExFamily.Deduction)

                            'Create a new deduction detail row 
                            'in the datatable and populate the fields.
                            dr_Row = dt_Data.NewRow

                            'Date
                            dr_Row.Item("Date") = p_Pay.PayDate

                            'CheckNumber
                            dr_Row.Item("CheckNumber") = s_CheckNumber

                            'CheckingAccountId
                            dr_Row.Item("CheckingAccountId") = p_Pay.IdCkAct

                            'SSAN
                            dr_Row.Item("SSAN") = p_Employee.SSAN

                            'LastName
                            dr_Row.Item("LastName") = p_Employee.Name.Last

                            'FirstName
                            dr_Row.Item("FirstName") = p_Employee.Name.First

                            'MiddleName
                            dr_Row.Item("MiddleName") = p_Employee.Name.Middle

                            'Id
                            dr_Row.Item("Id") = p_Deduction.IdCoDed

                            'Type
                            dr_Row.Item("Type") = ppxEnum.ReportingType.CompanyPaid

                            'Description
                            dr_Row.Item("Description") = ident.Title

                            'Abbreviation
                            dr_Row.Item("Abbreviation") = ident.Abbreviation

                            'Debit
                            dr_Row.Item("Debit") = dec_Calculation

                            'Credit
                            dr_Row.Item("Credit") = 0
                            ' Company-paid deduction rows use Type CompanyPaid and put the
                            ' evaluated amount in Debit.
                            dt_Data.Rows.Add(dr_Row)

                        End If

                    End If

                Next

                'Add the net pay amount to datatable.
                dr_Row = dt_Data.NewRow

                'Date
                dr_Row.Item("Date") = p_Pay.PayDate

                'SSAN
                dr_Row.Item("SSAN") = p_Employee.SSAN

                'LastName
                dr_Row.Item("LastName") = p_Employee.Name.Last

                'FirstName
                dr_Row.Item("FirstName") = p_Employee.Name.First

                'MiddleName
                dr_Row.Item("MiddleName") = p_Employee.Name.Middle

                'CheckNumber
                dr_Row.Item("CheckNumber") = s_CheckNumber

                'CheckingAccountId
                dr_Row.Item("CheckingAccountId") = p_Pay.IdCkAct

                'Id
                dr_Row.Item("Id") = 0

                'Type
                dr_Row.Item("Type") = ppxEnum.ReportingType.NetPay

                'Description
                dr_Row.Item("Description") = "Net Pay"

                'Abbreviation
                dr_Row.Item("Abbreviation") = "Net Pay"

                'Debit
                dr_Row.Item("Debit") = 0

                'Credit
                dr_Row.Item("Credit") = p_Pay.NetPay
                ' The net pay row has Id 0 because it belongs to no code. Its credit is this
                ' check's NetPay.
                dt_Data.Rows.Add(dr_Row)


                'Add the Payroll, employee paid, deduction amounts to datatable.
                For Each p_Deduction As clsPyDed In p_Pay.DedAL

                    'If the calculation value equals 15 then
                    'evaluate the formula and store the result.
                    If p_Deduction.Calculation = 15 Then
                        ' This loop has no payer test, so each company-paid deduction is evaluated
                        ' a second time here. It gets a TaxDeduction_Payroll credit row in
                        ' addition to its CompanyPaid debit row.
                        dec_Calculation = clsPy.CalculateCoDed(p_Deduction, p_Pay.PayDate)
                    Else
                        dec_Calculation = p_Deduction.Amount
                    End If

                    'If the amount does not equal zero, then
                    'add the values to a row in the details datatable.
                    If dec_Calculation = 0 = False Then

                        'Retrieve the deduction code title and abbreviation
                        ident = GetIdent(p_Deduction.IdCoDed, RenbeTix.Support.cEnum.ExFamily.Deduction)

                        'Create a new deduction detail row 
                        'in the datatable and populate the fields.
                        dr_Row = dt_Data.NewRow

                        'Date
                        dr_Row.Item("Date") = p_Pay.PayDate

                        'SSAN
                        dr_Row.Item("SSAN") = p_Employee.SSAN

                        'CheckNumber
                        dr_Row.Item("CheckNumber") = s_CheckNumber

                        'CheckingAccountId
                        dr_Row.Item("CheckingAccountId") = p_Pay.IdCkAct

                        'LastName
                        dr_Row.Item("LastName") = p_Employee.Name.Last

                        'FirstName
                        dr_Row.Item("FirstName") = p_Employee.Name.First

                        'MiddleName
                        dr_Row.Item("MiddleName") = p_Employee.Name.Middle

                        'Id
                        dr_Row.Item("Id") = p_Deduction.IdCoDed

                        'Type
                        dr_Row.Item("Type") = ppxEnum.ReportingType.TaxDeduction_Payroll

                        'Description
                        dr_Row.Item("Description") = ident.Title

                        'Abbreviation
                        dr_Row.Item("Abbreviation") = ident.Abbreviation

                        'Debit
                        dr_Row.Item("Debit") = 0

                        'Credit
                        dr_Row.Item("Credit") = dec_Calculation
                        ' Employee-side deduction rows put the evaluated amount in Credit.
                        dt_Data.Rows.Add(dr_Row)

                    End If

                Next


                'Add the Payroll, nonmonetary income amounts to datatable.
                For Each p_Income As clsPyInc In p_Pay.IncAL

                    'If the code does not have an amount of zero and is
                    'nonmonetary, then add the values to a row in the details datatable.
                    If p_Income.Amount = 0 = False And p_Income.NonMonetary Then

                        'Retrieve the income code title and abbreviation
                        ident = GetIdent(p_Income.IdCoInc, RenbeTix.Support.cEnum.ExFamily.Income)

                        'Create a new income detail row 
                        'in the datatable and populate the fields.
                        dr_Row = dt_Data.NewRow

                        'Date
                        dr_Row.Item("Date") = p_Pay.PayDate

                        'CheckNumber
                        dr_Row.Item("CheckNumber") = s_CheckNumber

                        'CheckingAccountId
                        dr_Row.Item("CheckingAccountId") = p_Pay.IdCkAct

                        'SSAN
                        dr_Row.Item("SSAN") = p_Employee.SSAN

                        'LastName
                        dr_Row.Item("LastName") = p_Employee.Name.Last

                        'FirstName
                        dr_Row.Item("FirstName") = p_Employee.Name.First

                        'MiddleName
                        dr_Row.Item("MiddleName") = p_Employee.Name.Middle

                        'Id
                        dr_Row.Item("Id") = p_Income.IdCoInc

                        'Type
                        dr_Row.Item("Type") = ppxEnum.ReportingType.NonMonetary_Payroll

                        'Description
                        dr_Row.Item("Description") = ident.Title

                        'Abbreviation
                        dr_Row.Item("Abbreviation") = ident.Abbreviation

                        'Debit
                        dr_Row.Item("Debit") = 0

                        'Credit
                        dr_Row.Item("Credit") = p_Income.Amount
                        ' A nonmonetary income appears twice for the check: once under Type Income
                        ' from the first loop, and again here under Type NonMonetary_Payroll.
                        dt_Data.Rows.Add(dr_Row)

                    End If

                Next

            Next

        End If


        'Add the Tax Deposit amounts to the datatable.
        If IncludeTaxDeposits Then

            'Set the Command object's CommandText property.
            With cmd_Sql
                ' Only payment Ids are fetched. There is no ORDER BY, so rows follow the order in
                ' which the provider returns them.
                .CommandText = _
                    "SELECT aPmt.Id " & _
                    "FROM aCoDpo INNER JOIN aPmt ON aCoDpo.Id = aPmt.IdCoDpo " & _
                    "WHERE DateOfPayment BETWEEN ? AND ? " & _
                    "AND aCoDpo.TaxDed = " & CInt(RenbeTix.Support.cEnum.TaxDed.Tax) & _
                    " AND aPmt.Status = " & CInt(RenbeTix.Support.cEnum.CheckStatus.Issued)
                ' Clearing drops the payroll section's dates so these two bind to the
                ' placeholders.
                .Parameters.Clear()
                .Parameters.Add("@DateStart", OleDbType.Date).Value = DateStart
                .Parameters.Add("@DateEnd", OleDbType.Date).Value = DateEnd
            End With

            'Create a new OleDbDataAdapter and assign it the OleDbCommand object.
            da_Adapter = New OleDbDataAdapter
            da_Adapter.SelectCommand = cmd_Sql

            'Create a DataTable to contain the returned values from the database.
            dt_Temp = New DataTable

            'Populate the DataTable object with values.
            da_Adapter.Fill(dt_Temp)

            ' All Ids are already loaded by Fill, so clsPmt, clsCoDpo and GetIdent can query
            ' inside the loop.
            For Each r_Temp In dt_Temp.Rows

                'Create a Payment class object.
                Dim p_Pmt As New clsPmt(CInt(r_Temp.Item("Id")), True)

                'Create a Co. Deduction / Payment class object.
                Dim p_CoDpo As New clsCoDpo(p_Pmt.IdCoDpo)

                ' -1 becomes "None", and any other check number is shown as its digits.
                Dim s_CheckNumber As String
                Select Case p_Pmt.CheckNumber
                    Case -1 : s_CheckNumber = "None"
                    Case Else : s_CheckNumber = CStr(p_Pmt.CheckNumber)
                End Select

                ' A deposit has no person. On its rows SSAN, FirstName and MiddleName hold
                ' "<None>", and LastName holds the payee from clsCoDpo.
                Dim ident As IdentType

                'Add the deduction line amounts to datatable.
                For Each p_PmtLine As clsPmtLine In p_Pmt.LineAL

                    'If the code does not have an amount of zero, then
                    'add the values to a row in the details datatable.
                    If p_PmtLine.Amount = 0 = False Then

                        'Retrieve the deduction line title and abbreviation
                        ident = GetIdent(p_PmtLine.IdCoDpoLine, RenbeTix.Support.cEnum.ExFamily.DpoLine)

                        'Create a new Details row 
                        'in the datatable and populate the fields.
                        dr_Row = dt_Data.NewRow

                        'Date
                        dr_Row.Item("Date") = p_Pmt.DateOfPayment

                        'CheckNumber
                        dr_Row.Item("CheckNumber") = s_CheckNumber

                        'CheckingAccountId
                        dr_Row.Item("CheckingAccountId") = p_Pmt.IdCkAct

                        'SSAN
                        dr_Row.Item("SSAN") = "<None>"

                        'LastName
                        dr_Row.Item("LastName") = p_CoDpo.Payee

                        'FirstName
                        dr_Row.Item("FirstName") = "<None>"

                        'MiddleName
                        dr_Row.Item("MiddleName") = "<None>"

                        'Id
                        dr_Row.Item("Id") = p_PmtLine.IdCoDpoLine

                        'Type
                        dr_Row.Item("Type") = ppxEnum.ReportingType.DpoLine

                        'Description
                        dr_Row.Item("Description") = ident.Title

                        'Abbreviation
                        dr_Row.Item("Abbreviation") = ident.Abbreviation

                        'Debit
                        dr_Row.Item("Debit") = p_PmtLine.Amount

                        'Credit
                        dr_Row.Item("Credit") = 0
                        ' Every nonzero line is debited with Type DpoLine and the line Id, refund
                        ' lines included.
                        dt_Data.Rows.Add(dr_Row)

                    End If

                Next

                'Add the deduction total amount to datatable.

                'Retrieve the deduction code title and abbreviation
                ident = GetIdent(p_Pmt.IdCoDpo, RenbeTix.Support.cEnum.ExFamily.DpoAmount)

                'Create a new details row in the datatable and populate the fields.
                dr_Row = dt_Data.NewRow

                'Date
                dr_Row.Item("Date") = p_Pmt.DateOfPayment

                'CheckNumber
                dr_Row.Item("CheckNumber") = s_CheckNumber

                'CheckingAccountId
                dr_Row.Item("CheckingAccountId") = p_Pmt.IdCkAct

                'SSAN
                dr_Row.Item("SSAN") = "<None>"

                'LastName
                dr_Row.Item("LastName") = p_CoDpo.Payee

                'FirstName
                dr_Row.Item("FirstName") = "<None>"

                'MiddleName
                dr_Row.Item("MiddleName") = "<None>"

                'Id
                dr_Row.Item("Id") = 0

                'Type
                dr_Row.Item("Type") = ppxEnum.ReportingType.DpoAmount

                'Description
                dr_Row.Item("Description") = ident.Title

                'Abbreviation
                dr_Row.Item("Abbreviation") = ident.Abbreviation

                'Debit
                dr_Row.Item("Debit") = 0

                'Credit
                dr_Row.Item("Credit") = p_Pmt.PaymentAmount
                ' The payment total row has Id 0 and Type DpoAmount, and its credit is
                ' PaymentAmount. Its title comes from aCoDpo through IdCoDpo.
                dt_Data.Rows.Add(dr_Row)


                'Add the deduction refund line amounts to datatable.
                For Each p_PmtLine As clsPmtLine In p_Pmt.LineAL

                    'If the code does not have an amount of zero and is a 
                    'refund line, then add the values to a row in the details datatable.
                    If p_PmtLine.Amount = 0 = False And p_PmtLine.IsRefund Then

                        'Retrieve the deduction line title and abbreviation
                        ident = GetIdent(p_PmtLine.IdCoDpoLine, RenbeTix.Support.cEnum.ExFamily.DpoLine)

                        'Create a new Details row 
                        'in the datatable and populate the fields.
                        dr_Row = dt_Data.NewRow

                        'Date
                        dr_Row.Item("Date") = p_Pmt.DateOfPayment

                        'CheckNumber
                        dr_Row.Item("CheckNumber") = s_CheckNumber

                        'CheckingAccountId
                        dr_Row.Item("CheckingAccountId") = p_Pmt.IdCkAct

                        'SSAN
                        dr_Row.Item("SSAN") = "<None>"

                        'LastName
                        dr_Row.Item("LastName") = p_CoDpo.Payee

                        'FirstName
                        dr_Row.Item("FirstName") = "<None>"

                        'MiddleName
                        dr_Row.Item("MiddleName") = "<None>"

                        'Id
                        dr_Row.Item("Id") = p_PmtLine.IdCoDpoLine

                        'Type
                        dr_Row.Item("Type") = ppxEnum.ReportingType.DpoLineRefund

                        'Description
                        dr_Row.Item("Description") = ident.Title

                        'Abbreviation
                        dr_Row.Item("Abbreviation") = ident.Abbreviation

                        'Debit
                        dr_Row.Item("Debit") = 0

                        'Credit
                        dr_Row.Item("Credit") = p_PmtLine.Amount
                        ' A refund line appears as a DpoLine debit above and as a DpoLineRefund
                        ' credit here. The title is looked up with the DpoLine family, which
                        ' GetIdent handles with the same query as DpoLineRefund.
                        dt_Data.Rows.Add(dr_Row)

                    End If

                Next

            Next

        End If

        'Add the Deduction Payment amounts to the datatable.
        If IncludeDeductionPayments Then

            'Set the Command object's CommandText property.
            With cmd_Sql
                ' Same as the tax deposit query, except that TaxDed selects deduction codes.
                .CommandText = _
                    "SELECT aPmt.Id " & _
                    "FROM aCoDpo INNER JOIN aPmt ON aCoDpo.Id = aPmt.IdCoDpo " & _
                    "WHERE DateOfPayment BETWEEN ? AND ? " & _
                    "AND aCoDpo.TaxDed = " & CInt(RenbeTix.Support.cEnum.TaxDed.Deduction) & _
                    " AND aPmt.Status = " & CInt(RenbeTix.Support.cEnum.CheckStatus.Issued)
                ' Clearing drops the previous section's dates before this section's two are added.
                .Parameters.Clear()
                .Parameters.Add("@DateStart", OleDbType.Date).Value = DateStart
                .Parameters.Add("@DateEnd", OleDbType.Date).Value = DateEnd
            End With

            'Create a new OleDbDataAdapter and assign it the OleDbCommand object.
            da_Adapter = New OleDbDataAdapter
            da_Adapter.SelectCommand = cmd_Sql

            'Create a DataTable to contain the returned values from the database.
            dt_Temp = New DataTable

            'Populate the DataTable object with values.
            da_Adapter.Fill(dt_Temp)

            ' All payment Ids are loaded first, so the per-payment objects can query the
            ' connection during the loop.
            For Each r_Temp In dt_Temp.Rows

                'Create a Payment class object.
                Dim p_Pmt As New clsPmt(CInt(r_Temp.Item("Id")), True)

                'Create a Co. Deduction / Payment class object.
                Dim p_CoDpo As New clsCoDpo(p_Pmt.IdCoDpo)

                ' -1 becomes "None", and any other check number is shown as its digits.
                Dim s_CheckNumber As String
                Select Case p_Pmt.CheckNumber
                    Case -1 : s_CheckNumber = "None"
                    Case Else : s_CheckNumber = CStr(p_Pmt.CheckNumber)
                End Select

                ' Deduction payment rows use the same "<None>" identity fields, with the payee in
                ' LastName.
                Dim ident As IdentType

                'Add the deduction line amounts to datatable.
                For Each p_PmtLine As clsPmtLine In p_Pmt.LineAL

                    'If the code does not have an amount of zero, then
                    'add the values to a row in the details datatable.
                    If p_PmtLine.Amount = 0 = False Then

                        'Retrieve the deduction line title and abbreviation
                        ident = GetIdent(p_PmtLine.IdCoDpoLine, RenbeTix.Support.cEnum.ExFamily.DpoLine)

                        'Create a new Details row 
                        'in the datatable and populate the fields.
                        dr_Row = dt_Data.NewRow

                        'Date
                        dr_Row.Item("Date") = p_Pmt.DateOfPayment

                        'CheckNumber
                        dr_Row.Item("CheckNumber") = s_CheckNumber

                        'CheckingAccountId
                        dr_Row.Item("CheckingAccountId") = p_Pmt.IdCkAct

                        'SSAN
                        dr_Row.Item("SSAN") = "<None>"

                        'LastName
                        dr_Row.Item("LastName") = p_CoDpo.Payee

                        'FirstName
                        dr_Row.Item("FirstName") = "<None>"

                        'MiddleName
                        dr_Row.Item("MiddleName") = "<None>"

                        'Id
                        dr_Row.Item("Id") = p_PmtLine.IdCoDpoLine

                        'Type
                        dr_Row.Item("Type") = ppxEnum.ReportingType.DpoLine

                        'Description
                        dr_Row.Item("Description") = ident.Title

                        'Abbreviation
                        dr_Row.Item("Abbreviation") = ident.Abbreviation

                        'Debit
                        dr_Row.Item("Debit") = p_PmtLine.Amount

                        'Credit
                        dr_Row.Item("Credit") = 0
                        ' Nonzero lines are debited, refund lines included.
                        dt_Data.Rows.Add(dr_Row)

                    End If

                Next

                'Add the deduction total amount to datatable.

                'Retrieve the deduction code title and abbreviation
                ident = GetIdent(p_Pmt.IdCoDpo, RenbeTix.Support.cEnum.ExFamily.DpoAmount)

                'Create a new details row in the datatable 
                'and populate the fields.
                dr_Row = dt_Data.NewRow

                'Date
                dr_Row.Item("Date") = p_Pmt.DateOfPayment

                'CheckNumber
                dr_Row.Item("CheckNumber") = s_CheckNumber

                'CheckingAccountId
                dr_Row.Item("CheckingAccountId") = p_Pmt.IdCkAct

                'SSAN
                dr_Row.Item("SSAN") = "<None>"

                'LastName
                dr_Row.Item("LastName") = p_CoDpo.Payee

                'FirstName
                dr_Row.Item("FirstName") = "<None>"

                'MiddleName
                dr_Row.Item("MiddleName") = "<None>"

                'Id
                dr_Row.Item("Id") = 0

                'Type
                dr_Row.Item("Type") = ppxEnum.ReportingType.DpoAmount

                'Description
                dr_Row.Item("Description") = ident.Title

                'Abbreviation
                dr_Row.Item("Abbreviation") = ident.Abbreviation

                'Debit
                dr_Row.Item("Debit") = 0

                'Credit
                dr_Row.Item("Credit") = p_Pmt.PaymentAmount
                ' The total row has Id 0, Type DpoAmount and PaymentAmount as its credit.
                dt_Data.Rows.Add(dr_Row)


                'Add the deduction refund line amounts to datatable.
                For Each p_PmtLine As clsPmtLine In p_Pmt.LineAL

                    'If the code does not have an amount of zero and is
                    'a refund line, then add the values to a row in the details datatable.
                    If p_PmtLine.Amount = 0 = False And p_PmtLine.IsRefund Then

                        'Retrieve the deduction line title and abbreviation
                        ident = GetIdent(p_PmtLine.IdCoDpoLine, RenbeTix.Support.cEnum.ExFamily.DpoLine)

                        'Create a new Details row 
                        'in the datatable and populate the fields.
                        dr_Row = dt_Data.NewRow

                        'Date
                        dr_Row.Item("Date") = p_Pmt.DateOfPayment

                        'CheckNumber
                        dr_Row.Item("CheckNumber") = s_CheckNumber

                        'CheckingAccountId
                        dr_Row.Item("CheckingAccountId") = p_Pmt.IdCkAct

                        'SSAN
                        dr_Row.Item("SSAN") = "<None>"

                        'LastName
                        dr_Row.Item("LastName") = p_CoDpo.Payee

                        'FirstName
                        dr_Row.Item("FirstName") = "<None>"

                        'MiddleName
                        dr_Row.Item("MiddleName") = "<None>"

                        'Id
                        dr_Row.Item("Id") = p_PmtLine.IdCoDpoLine

                        'Type
                        dr_Row.Item("Type") = ppxEnum.ReportingType.DpoLineRefund

                        'Description
                        dr_Row.Item("Description") = ident.Title

                        'Abbreviation
                        dr_Row.Item("Abbreviation") = ident.Abbreviation

                        'Debit
                        dr_Row.Item("Debit") = 0

                        'Credit
                        dr_Row.Item("Credit") = p_PmtLine.Amount
                        ' Refund lines receive a credit row here in addition to their debit row
                        ' above.
                        dt_Data.Rows.Add(dr_Row)

                    End If

                Next

            Next

        End If

        'Add the Form 1099 amounts to the datatable.
        If IncludeForm1099 Then

            'Set the Command object's CommandText property.
            With cmd_Sql
                ' Ordered by pay date and then by the recipient's ListPosition.
                .CommandText = _
                    "SELECT aPa.Id " & _
                    "FROM aRc INNER JOIN aPa ON aRc.Id = aPa.IdRc " & _
                    "WHERE PayDate BETWEEN ? AND ? " & _
                    "AND aPa.Status = " & CInt(RenbeTix.Support.cEnum.CheckStatus.Issued) & _
                    " ORDER BY aPa.PayDate, aRc.ListPosition"
                ' Clearing drops the previous section's dates before these are added.
                .Parameters.Clear()
                .Parameters.Add("@DateStart", OleDbType.Date).Value = DateStart
                .Parameters.Add("@DateEnd", OleDbType.Date).Value = DateEnd
            End With

            'Create a new OleDbDataAdapter and assign it the OleDbCommand object.
            da_Adapter = New OleDbDataAdapter
            da_Adapter.SelectCommand = cmd_Sql

            'Create a DataTable to contain the returned values from the database.
            dt_Temp = New DataTable

            'Populate the DataTable object with values.
            da_Adapter.Fill(dt_Temp)

            ' Ids are loaded before the loop so clsPa, clsRc and GetIdent can query freely.
            For Each r_Temp In dt_Temp.Rows

                'Create a Form 1099 payment class object.
                Dim p_Pa As New clsPa(CInt(r_Temp.Item("Id")), False)

                'Create a recipient class object.
                Dim p_Rc As New clsRc(p_Pa.IdRc)

                ' -1 becomes "None", and any other check number is shown as its digits.
                Dim s_CheckNumber As String
                Select Case p_Pa.CheckNumber
                    Case -1 : s_CheckNumber = "None"
                    Case Else : s_CheckNumber = CStr(p_Pa.CheckNumber)
                End Select

                Dim ident As IdentType

                'Add the Payroll compensation amounts to datatable.
                For Each p_Cmp As clsPaCmp In p_Pa.CmpAL

                    'If the code does not have an amount of zero, then
                    'add the values to a row in the details datatable.
                    If p_Cmp.Amount = 0 = False Then

                        'Retrieve the compensation code title and abbreviation
                        ident = GetIdent(p_Cmp.IdCoCmp, RenbeTix.Support.cEnum.ExFamily.Compensation)

                        'Create a new compensation detail row 
                        'in the datatable and populate the fields.
                        dr_Row = dt_Data.NewRow

                        'Date
                        dr_Row.Item("Date") = p_Pa.PayDate

                        'CheckNumber
                        dr_Row.Item("CheckNumber") = s_CheckNumber

                        'CheckingAccountId
                        dr_Row.Item("CheckingAccountId") = p_Rc.IdCkAct

                        'SSAN
                        dr_Row.Item("SSAN") = p_Rc.SSAN

                        'LastName
                        dr_Row.Item("LastName") = p_Rc.Name.Last

                        'FirstName
                        dr_Row.Item("FirstName") = p_Rc.Name.First

                        'MiddleName
                        dr_Row.Item("MiddleName") = p_Rc.Name.Middle

                        'Id
                        dr_Row.Item("Id") = p_Cmp.IdCoCmp

                        'Type
                        dr_Row.Item("Type") = ppxEnum.ReportingType.Compensation

                        'Description
                        dr_Row.Item("Description") = ident.Title

                        'Abbreviation
                        dr_Row.Item("Abbreviation") = ident.Abbreviation

                        'Debit
                        dr_Row.Item("Debit") = p_Cmp.Amount

                        'Credit
                        dr_Row.Item("Credit") = 0
                        ' On contractor rows, CheckingAccountId is taken from the recipient record
                        ' (p_Rc). Payroll and deposit rows take it from the check or payment.
                        dt_Data.Rows.Add(dr_Row)

                    End If

                Next

                'Add the net pay amount to datatable.
                dr_Row = dt_Data.NewRow

                'Date
                dr_Row.Item("Date") = p_Pa.PayDate

                'SSAN
                dr_Row.Item("SSAN") = p_Rc.SSAN

                'LastName
                dr_Row.Item("LastName") = p_Rc.Name.Last

                'FirstName
                dr_Row.Item("FirstName") = p_Rc.Name.First

                'MiddleName
                dr_Row.Item("MiddleName") = p_Rc.Name.Middle

                'CheckNumber
                dr_Row.Item("CheckNumber") = s_CheckNumber

                'CheckingAccountId
                dr_Row.Item("CheckingAccountId") = p_Rc.IdCkAct


                'Id
                dr_Row.Item("Id") = 0

                'Type
                dr_Row.Item("Type") = ppxEnum.ReportingType.NetPay

                'Description
                dr_Row.Item("Description") = "Net Pay"

                'Abbreviation
                dr_Row.Item("Abbreviation") = "Net Pay"

                'Debit
                dr_Row.Item("Debit") = 0

                'Credit
                dr_Row.Item("Credit") = p_Pa.NetPay
                ' The net pay row has Id 0, and its credit is this payment's NetPay.
                dt_Data.Rows.Add(dr_Row)


                'Add the Payroll taxes amounts to datatable.
                For Each p_Tax As clsPaTax In p_Pa.TaxAL

                    'If the code does not have an amount of zero, then
                    'add the values to a row in the details datatable.
                    If p_Tax.Amount = 0 = False Then

                        'Retrieve the tax title and abbreviation
                        ident = GetIdent(p_Tax.IdCoTax, RenbeTix.Support.cEnum.ExFamily.Tax)

                        'Create a new taxes detail row 
                        'in the datatable and populate the fields.
                        dr_Row = dt_Data.NewRow

                        'Date
                        dr_Row.Item("Date") = p_Pa.PayDate

                        'SSAN
                        dr_Row.Item("SSAN") = p_Rc.SSAN

                        'CheckNumber
                        dr_Row.Item("CheckNumber") = s_CheckNumber

                        'CheckingAccountId
                        dr_Row.Item("CheckingAccountId") = p_Rc.IdCkAct

                        'LastName
                        dr_Row.Item("LastName") = p_Rc.Name.Last

                        'FirstName
                        dr_Row.Item("FirstName") = p_Rc.Name.First

                        'MiddleName
                        dr_Row.Item("MiddleName") = p_Rc.Name.Middle

                        'Id
                        dr_Row.Item("Id") = p_Tax.IdCoTax

                        'Type
                        dr_Row.Item("Type") = ppxEnum.ReportingType.TaxDeduction_1099

                        'Description
                        dr_Row.Item("Description") = ident.Title

                        'Abbreviation
                        dr_Row.Item("Abbreviation") = ident.Abbreviation

                        'Debit
                        dr_Row.Item("Debit") = 0

                        'Credit
                        dr_Row.Item("Credit") = p_Tax.Amount
                        ' Tax rows credit the tax amount, and Id holds the aCoTax Id.
                        dt_Data.Rows.Add(dr_Row)

                    End If

                Next


                'Add the Payroll nonmonetary compensation amounts to datatable.
                For Each p_Cmp As clsPaCmp In p_Pa.CmpAL

                    'If the code does not have an amount of zero and is
                    'nonmonetary, then add the values to a row in the details datatable.
                    If p_Cmp.Amount = 0 = False And p_Cmp.NonMonetary Then

                        'Retrieve the compensation code title and abbreviation
                        ident = GetIdent(p_Cmp.IdCoCmp, RenbeTix.Support.cEnum.ExFamily.Compensation)

                        'Create a new nonmonetary compensation detail row 
                        'in the datatable and populate the fields.
                        dr_Row = dt_Data.NewRow

                        'Date
                        dr_Row.Item("Date") = p_Pa.PayDate

                        'CheckNumber
                        dr_Row.Item("CheckNumber") = s_CheckNumber

                        'CheckingAccountId
                        dr_Row.Item("CheckingAccountId") = p_Rc.IdCkAct

                        'SSAN
                        dr_Row.Item("SSAN") = p_Rc.SSAN

                        'LastName
                        dr_Row.Item("LastName") = p_Rc.Name.Last

                        'FirstName
                        dr_Row.Item("FirstName") = p_Rc.Name.First

                        'MiddleName
                        dr_Row.Item("MiddleName") = p_Rc.Name.Middle

                        'Id
                        dr_Row.Item("Id") = p_Cmp.IdCoCmp

                        'Type
                        dr_Row.Item("Type") = ppxEnum.ReportingType.NonMonetary_1099

                        'Description
                        dr_Row.Item("Description") = ident.Title

                        'Abbreviation
                        dr_Row.Item("Abbreviation") = ident.Abbreviation

                        'Debit
                        dr_Row.Item("Debit") = 0

                        'Credit
                        dr_Row.Item("Credit") = p_Cmp.Amount
                        ' A nonmonetary compensation appears as a Compensation debit in the first
                        ' loop and as a NonMonetary_1099 credit here, for the same amount.
                        dt_Data.Rows.Add(dr_Row)

                    End If

                Next

            Next

        End If

        ' Returned even when no section added a row.
        Return ds_Dataset

    End Function

    '10-26-05: New function added.
    Private Shared Function GetIdent(ByVal ai_Id As Integer, _
        ByVal ae_Family As RenbeTix.Support.cEnum.ExFamily) As IdentType

        'Create an OleDbCommand object to 
        'extract information from the database.
        Dim cmd_Sql As New OleDbCommand
        ' Looks up Title and Abbreviation for one Id in the table of the given family, on the
        ' shared company connection. The Id must exist in that table and both fields must be
        ' non-null. Otherwise reading the row or converting with CStr throws. Only the first
        ' matching row is read. For DpoAmount, DpoLine and DpoLineRefund, the abbreviation is the
        ' literal "<None>" from the query text.
        cmd_Sql.Connection = go_Company.Connection

        'Set the Command object's CommandText property.
        With cmd_Sql
            Select Case ae_Family
                Case RenbeTix.Support.cEnum.ExFamily.Income
                    .CommandText = _
                        "SELECT Title, Abbreviation " & _
                        "FROM aCoInc " & _
                        "WHERE Id = ?"
                Case RenbeTix.Support.cEnum.ExFamily.Deduction
                    .CommandText = _
                        "SELECT Title, Abbreviation " & _
                        "FROM aCoDed " & _
                        "WHERE Id = ?"
                Case RenbeTix.Support.cEnum.ExFamily.Compensation
                    .CommandText = _
                        "SELECT Title, Abbreviation " & _
                        "FROM aCoCmp " & _
                        "WHERE Id = ?"
                Case RenbeTix.Support.cEnum.ExFamily.Tax
                    .CommandText = _
                        "SELECT Title, Abbreviation " & _
                        "FROM aCoTax " & _
                        "WHERE Id = ?"
                Case RenbeTix.Support.cEnum.ExFamily.DpoAmount
                    .CommandText = _
                        "SELECT Title, '<None>' AS Abbreviation " & _
                        "FROM aCoDpo " & _
                        "WHERE Id = ?"

                Case RenbeTix.Support.cEnum.ExFamily.DpoLine, _
                    RenbeTix.Support.cEnum.ExFamily.DpoLineRefund
                    .CommandText = _
                        "SELECT Title, '<None>' As Abbreviation " & _
                        "FROM aCoDpoLine " & _
                        "WHERE Id = ?"
            End Select
            ' This single positional parameter fills the one "?" in whichever query was chosen
            ' above.
            .Parameters.Add("@Id", OleDbType.Integer).Value = ai_Id
        End With

        'Create an OleDbDataReader object and assign it to
        'the Command object's ExecuteReader method.
        Dim dr_Reader As OleDbDataReader = cmd_Sql.ExecuteReader
        Try

            'Read from the Database.
            dr_Reader.Read()

            'Return the data.
            GetIdent.Title = CStr(dr_Reader.Item("Title"))
            GetIdent.Abbreviation = CStr(dr_Reader.Item("Abbreviation"))
        Finally
            ' Closing the reader frees the shared connection for the caller's next GetIdent or
            ' add-up query.
            dr_Reader.Close()
        End Try

    End Function

End Class
