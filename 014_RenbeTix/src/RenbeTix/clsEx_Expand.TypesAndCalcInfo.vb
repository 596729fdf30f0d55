' Fills the shared _calcInfoList with one CalcInfoType per active company item and exports a log
' report. LoadCalcInfo runs several OleDb queries against the company connection and appends rows
' in ListPosition order, tagged with an ExFamily value. The Employee branch adds incomes,
' deductions with Payer 2, one fixed TaxRate entry, all deductions as TaxCalculated, and incomes
' whose ReportCode has bit &H400 set. The Company branch follows the same pattern with the
' compensation and tax tables. The list is never cleared here, so each call appends another full
' set of entries.
Namespace RenbeTix
Partial Public Class clsEx_Expand

    ''' <summary>
    ''' One entry per company item; DedTaxIncRate holds the text of the item's Calculation or TaxDed
    ''' column, depending on the query that produced it, and SummaryDetail is not set by
    ''' LoadCalcInfo.
    ''' </summary>
    Friend Structure CalcInfoType
        Dim Family As Support.cEnum.ExFamily
        Dim CoId As Integer
        Dim DedTaxIncRate As String
        Dim SummaryDetail As Support.cEnum.ppExpandExport
    End Structure

    Private Structure JbFactorType
        Dim IdJob As Integer
        Dim JbFactor As Decimal
        Dim JobTitle As String
        Dim Breakout As Support.cEnum.Breakout
        Dim IdJobCHJ1 As Integer
        Dim IdJobCHJ2 As Integer
        Dim IdJobCHJ3 As Integer
    End Structure

    Friend Structure ParseInfoType
        Dim ItemFound As Boolean
        Dim EmAcctOneJob As Boolean
        Dim AllItemId As Support.cEnum.ppExpandExport
        Dim IncCalc As Support.cEnum.IncCalculation
        Dim TaxDedCalc As Support.cEnum.TaxDeductionKind
        Dim SummaryDetail As Support.cEnum.ppExpandExport
    End Structure

    ''' <summary>
    ''' One output row; besides the amounts and item data it can carry references to Employee,
    ''' PayCheck, Recipient and PayRecord objects from Reports.
    ''' </summary>
    Private Structure RowDataType
        Dim IdEmRc As Integer
        Dim IdJob As Integer
        Dim JobTitle As String
        Dim Family As Support.cEnum.ExFamily
        Dim Category As Support.cEnum.ExCategory
        Dim Amount As Decimal
        Dim Rate As Decimal
        Dim Hours As Decimal
        Dim ItemTitle As String
        Dim CoId As Integer
        Dim CheckNumber As String
        ' by job
        Dim IdJobCHJ1 As Integer
        Dim IdJobCHJ2 As Integer
        Dim IdJobCHJ3 As Integer
        ' major classes
        Dim Employee As Reports.Employee
        Dim Payroll As Reports.PayCheck
        Dim Recipient As Reports.Recipient
        Dim Form1099Data As Reports.PayRecord

        Dim PayDate As Date
        Dim NoEmInfo As Boolean
        Dim SummaryByJob As Boolean
        Dim PayeeName As String
    End Structure
    ''' <summary>
    ''' The parameter is named Family but is an ExCategory; only the Employee and Company values are
    ''' handled, and any other value adds nothing to the list.
    ''' </summary>
    Friend Shared Sub LoadCalcInfo(ByVal Family As Support.cEnum.ExCategory)
        Dim cmd As OleDb.OleDbCommand
        Dim da As OleDb.OleDbDataAdapter
        Dim row As DataRow
        Dim dt As DataTable
        Dim CalcInfo As CalcInfoType

        Select Case Family
            Case Support.cEnum.ExCategory.Employee

                cmd = New OleDb.OleDbCommand
                cmd.Connection = Reports.AppState.Company.Connection
                dt = New DataTable
                da = New OleDb.OleDbDataAdapter

                ' Only rows with Status 1 are read, and ListPosition ordering decides the order in
                ' which entries are appended to _calcInfoList.
                cmd.CommandText = String.Concat( _
                 "SELECT Id, Title, Calculation FROM aCoInc", _
                 " WHERE Status = ", CStr(1), _
                 " ORDER BY ListPosition")
                da.SelectCommand = cmd
                da.Fill(dt)
                For Each row In dt.Rows
                    CalcInfo = New CalcInfoType
                    CalcInfo.Family = Support.cEnum.ExFamily.Income
                    CalcInfo.CoId = CInt(row.Item("Id"))
                    ' CType to String requires the column to hold a value; a database null here
                    ' would throw instead of producing an empty string.
                    CalcInfo.DedTaxIncRate = CType(row.Item("Calculation"), String)
                    _calcInfoList.Add(CalcInfo)
                Next


                ' The Payer = 2 filter limits this pass to a subset of deductions, while the later
                ' aCoDed query takes every active deduction.
                cmd.CommandText = String.Concat( _
                  "SELECT Id, Title, TaxDed FROM aCoDed", _
                  " WHERE Status = ", CStr(1), _
                  " AND Payer = ", CStr(2), _
                  " ORDER BY ListPosition")
                da.SelectCommand = cmd
                ' Clear drops the previous query's rows but keeps the table's columns, so without
                ' it the loop would walk the earlier rows again under the new family.
                dt.Clear()
                da.Fill(dt)
                For Each row In dt.Rows
                    CalcInfo = New CalcInfoType
                    CalcInfo.Family = Support.cEnum.ExFamily.Deduction
                    CalcInfo.CoId = CInt(row.Item("Id"))
                    CalcInfo.DedTaxIncRate = CType(row.Item("TaxDed"), String)
                    _calcInfoList.Add(CalcInfo)
                Next

                ' add "Taxable Bonus" = 1 - adjusted tax rates
                CalcInfo = New CalcInfoType
                CalcInfo.Family = Support.cEnum.ExFamily.TaxRate
                ' This entry does not come from the database; it always uses CoId 1 and the text
                ' "1".
                CalcInfo.CoId = 1
                CalcInfo.DedTaxIncRate = "1"
                _calcInfoList.Add(CalcInfo)

                ' No Payer filter here, so a deduction added above with Payer 2 appears again
                ' under TaxCalculated.
                cmd.CommandText = String.Concat( _
                  "SELECT Id, Title, TaxDed FROM aCoDed", _
                  " WHERE Status = ", CStr(1), _
                  " ORDER BY ListPosition")
                da.SelectCommand = cmd
                dt.Clear()
                da.Fill(dt)
                For Each row In dt.Rows
                    CalcInfo = New CalcInfoType
                    CalcInfo.Family = Support.cEnum.ExFamily.TaxCalculated
                    CalcInfo.CoId = CInt(row.Item("Id"))
                    CalcInfo.DedTaxIncRate = CType(row.Item("TaxDed"), String)
                    _calcInfoList.Add(CalcInfo)
                Next


                ' add incomes with the FICA exempt report code
                cmd.CommandText = String.Concat( _
                 "SELECT Id, Title, Calculation, ReportCode FROM aCoInc", _
                 " WHERE Status = ", CStr(1), _
                 " ORDER BY ListPosition")
                da.SelectCommand = cmd
                dt.Clear()
                da.Fill(dt)
                For Each row In dt.Rows
                    ' The bit test keeps a row only when bit &H400 is set, for example 1025
                    ' (&H401) is included while 1023 (&H3FF) is not; items that pass also already
                    ' appear once as Income above.
                    If (CInt(row.Item("ReportCode")) And &H400) = &H400 Then
                        CalcInfo = New CalcInfoType
                        CalcInfo.Family = Support.cEnum.ExFamily.ee
                        CalcInfo.CoId = CInt(row.Item("Id"))
                        CalcInfo.DedTaxIncRate = CType(row.Item("Calculation"), String)
                        _calcInfoList.Add(CalcInfo)
                    End If
                Next

            ' Builds its own command, table and adapter, just as the Employee branch does, and
            ' reads aCoCmp and aCoTax instead of aCoInc and aCoDed.
            Case Support.cEnum.ExCategory.Company

                cmd = New OleDb.OleDbCommand
                cmd.Connection = Reports.AppState.Company.Connection
                dt = New DataTable
                da = New OleDb.OleDbDataAdapter

                cmd.CommandText = String.Concat( _
                "SELECT Id, Title, Calculation FROM aCoCmp", _
                " WHERE Status = ", CStr(1), _
                " ORDER BY ListPosition")
                da.SelectCommand = cmd
                da.Fill(dt)
                For Each row In dt.Rows
                    CalcInfo = New CalcInfoType
                    CalcInfo.Family = Support.cEnum.ExFamily.CompBenefit
                    CalcInfo.CoId = CInt(row.Item("Id"))
                    CalcInfo.DedTaxIncRate = CType(row.Item("Calculation"), String)
                    _calcInfoList.Add(CalcInfo)
                Next

                ' add "Taxable Comp" = 1 - adjusted tax rates
                CalcInfo = New CalcInfoType
                CalcInfo.Family = Support.cEnum.ExFamily.TaxRate
                CalcInfo.CoId = 1
                CalcInfo.DedTaxIncRate = "1"
                _calcInfoList.Add(CalcInfo)

                ' Tax rows come from aCoTax and are tagged TaxCalculation, a different family
                ' value from the TaxCalculated used in the Employee branch.
                cmd.CommandText = String.Concat( _
                "SELECT Id, Title, TaxDed FROM aCoTax", _
                " WHERE Status = ", CStr(1), _
                " ORDER BY ListPosition")
                da.SelectCommand = cmd
                dt.Clear()
                da.Fill(dt)
                For Each row In dt.Rows
                    CalcInfo = New CalcInfoType
                    CalcInfo.Family = Support.cEnum.ExFamily.TaxCalculation
                    CalcInfo.CoId = CInt(row.Item("Id"))
                    CalcInfo.DedTaxIncRate = CType(row.Item("TaxDed"), String)
                    _calcInfoList.Add(CalcInfo)
                Next

                ' add compensations with the FICA exempt report code
                cmd.CommandText = String.Concat( _
                 "SELECT Id, Title, Calculation, ReportCode FROM aCoCmp", _
                 " WHERE Status = ", CStr(1), _
                 " ORDER BY ListPosition")
                da.SelectCommand = cmd
                dt.Clear()
                da.Fill(dt)
                For Each row In dt.Rows
                    ' Same &H400 test as the income pass, applied to compensation rows, so a
                    ' flagged compensation is listed both as CompBenefit and as ee.
                    If (CInt(row.Item("ReportCode")) And &H400) = &H400 Then
                        CalcInfo = New CalcInfoType
                        CalcInfo.Family = Support.cEnum.ExFamily.ee
                        CalcInfo.CoId = CInt(row.Item("Id"))
                        CalcInfo.DedTaxIncRate = CType(row.Item("Calculation"), String)
                        _calcInfoList.Add(CalcInfo)
                    End If
                Next

        End Select

    End Sub

    Public Shared Sub ShowReport()
        Dim rpt As Reports.ExportLogReport
        ' The report type comes from the shared _logType field, so it must be set before
        ' ShowReport is called.
        rpt = New Reports.ExportLogReport(_logType)
        rpt.Export()
    End Sub

End Class
End Namespace
