' Seeds a new company database with its starting rows: income types in aCoInc, leave types in
' aCoLv and check accounts in aCkAct, then runs a fixed sequence of setupRecIdByMatch calls for
' option records. Each insert method loads its table through an OleDbDataAdapter paired with an
' OleDbCommandBuilder, adds rows to the filled DataTable and calls Update, so only the newly Added
' rows become INSERT statements on the caller's connection cn. InsertIncomeRecord_CoMaster writes
' one income row per call, chosen by its kind argument. Its leave-based kinds point at aCoLv Ids 2
' to 4 by literal, which matches the order in which InsertLeaveRecords adds its four rows, so the
' leave rows are expected to exist first. GetLeaveId reads an aCoLv Id back by its anchor.
Option Strict On
Imports System.Data.OleDb
Imports RenbeTix.Support
Imports RenbeTix.Support.cEnum

Partial Public Class cDbCompany

    ''' <summary>
    ''' Inserts exactly one aCoInc row for the given kind, with every column filled by that kind's
    ''' Case. Nothing checks for an existing row with the same Anchor, so calling it twice with one
    ''' kind inserts two rows that differ only in IncGUID.
    ''' </summary>
    Private Shared Sub InsertIncomeRecord_CoMaster(ByRef cn As OleDbConnection, ByVal kind As IncAnchor)
        Dim cb As OleDbCommandBuilder
        Dim da As OleDbDataAdapter
        ' Each addend is a distinct power of two, so the running sum equals a bitwise Or of those
        ' bits. Traced: 1+2+4 = 7, +16+65536 = 65559, +32+64 = 65655, +128+256 = 66039, +1024+2048
        ' = 69111. That sets bits 0, 1, 2, 4, 5, 6, 7, 8, 10, 11 and 16.
        Dim StatusFlags As Integer = 1
        StatusFlags = StatusFlags + 2 + 4
        StatusFlags = StatusFlags + 16 + 65536
        StatusFlags = StatusFlags + 32 + 64
        StatusFlags = StatusFlags + 128 + 256
        StatusFlags = StatusFlags + 1024 + 2048
        ' Pattern is 69111 + 4096 + 8192 = 81399, which is StatusFlags with bits 12 and 13 also
        ' set. Most kinds store Pattern. FringeBenefits and LifeInsuranceOver50k store StatusFlags
        ' without those two bits, and the rest use DedPatternType.None or the literal 162.
        Dim Pattern As Integer = StatusFlags + 4096 + 8192
        da = New OleDbDataAdapter
        ' SELECT * lets the command builder generate an INSERT that covers every column. Fill also
        ' loads the existing rows, but they stay Unchanged, so Update leaves them alone.
        da.SelectCommand = New OleDbCommand("SELECT * FROM aCoInc", cn)
        cb = New OleDbCommandBuilder(da)
        Dim ds As DataTable
        Dim dr As DataRow
        ds = New DataTable
        da.Fill(ds)
        ' NewRow returns a detached row that already has the table's columns. It joins the table,
        ' and is seen by Update, only at ds.Rows.Add below.
        dr = ds.NewRow
        Select Case CType(kind, IncAnchor)
            Case IncAnchor.PayRate
                ' The literal IdCoLv 1 links this income type to the aCoLv row with Id 1.
                ' Vacation, Sick and Personal below use 2, 3 and 4, matching the order
                ' InsertLeaveRecords adds its rows, so those Ids must already be in place.
                dr("IdCoLv") = 1
                dr("Status") = Status.Active
                dr("SId") = 0
                dr("RecordType") = RecordType.Income
                dr("Title") = "Regular Hourly Wages"
                dr("Abbreviation") = "Rg Wages"
                dr("ListPosition") = IncAnchor.PayRate
                dr("Anchor") = IncAnchor.PayRate
                dr("SAnchor") = 0
                ' Flags is a 70-character string of "F". NonTaxedReimbursements is the only kind
                ' that fills it with "0" characters instead.
                dr("Flags") = New String("F"c, 70)
                dr("Pattern") = Pattern
                dr("Calculation") = IncCalculation.Hourly
                ' 6.55 is the base hourly rate. The overtime, double time and leave kinds below
                ' are either multiples of it or reuse it.
                dr("Rate") = 6.55D
                dr("Basis") = 0
                dr("W2Code") = " "
                dr("ReportCode") = ReportCode.USE_CkHr
                dr("IncGUID") = System.Guid.NewGuid.ToString
            Case IncAnchor.PayRate2
                dr("IdCoLv") = 1
                dr("Status") = Status.Active
                dr("SId") = 0
                dr("RecordType") = RecordType.Income
                dr("Title") = "Overtime Hourly Wages"
                dr("Abbreviation") = "Ot Wages"
                dr("ListPosition") = IncAnchor.PayRate2
                dr("Anchor") = IncAnchor.PayRate2
                dr("SAnchor") = 0
                dr("Flags") = New String("F"c, 70)
                dr("Pattern") = Pattern
                dr("Calculation") = IncCalculation.Hourly
                ' 9.825 equals 1.5 × 6.55, the PayRate rate above.
                dr("Rate") = 9.825
                dr("Basis") = 0
                dr("W2Code") = " "
                ' ReportCode is a bare integer here rather than a ReportCode member, as are 5,
                ' 1026 and 1032 further down. Searching for ReportCode members will not find these
                ' rows.
                dr("ReportCode") = 65
                dr("IncGUID") = System.Guid.NewGuid.ToString
            Case IncAnchor.PayRate3
                dr("IdCoLv") = 1
                dr("Status") = Status.Active
                dr("SId") = 0
                dr("RecordType") = RecordType.Income
                dr("Title") = "Double Time Hourly Wages"
                dr("Abbreviation") = "Dt Wages"
                dr("ListPosition") = IncAnchor.PayRate3
                dr("Anchor") = IncAnchor.PayRate3
                dr("SAnchor") = 0
                dr("Flags") = New String("F"c, 70)
                dr("Pattern") = Pattern
                dr("Calculation") = IncCalculation.Hourly
                ' 13.10 equals 2 × 6.55, twice the regular PayRate rate.
                dr("Rate") = 13.10D
                dr("Basis") = 0
                dr("W2Code") = " "
                dr("ReportCode") = 65
                dr("IncGUID") = System.Guid.NewGuid.ToString
            Case IncAnchor.Piecework
                dr("IdCoLv") = 1
                dr("Status") = Status.Active
                dr("SId") = 0
                dr("RecordType") = RecordType.Income
                dr("Title") = "Piece Work"
                dr("Abbreviation") = "Pc Work"
                dr("ListPosition") = IncAnchor.Piecework
                dr("Anchor") = IncAnchor.Piecework
                dr("SAnchor") = 0
                dr("Flags") = New String("F"c, 70)
                dr("Pattern") = Pattern
                dr("Calculation") = IncCalculation.PieceWork
                ' Piecework, Salary and the other non-hourly kinds start with Rate 0. Only the
                ' hourly and leave kinds carry a starting rate.
                dr("Rate") = 0
                dr("Basis") = 0
                dr("W2Code") = " "
                dr("ReportCode") = ReportCode.USE_CkHr
                dr("IncGUID") = System.Guid.NewGuid.ToString
            Case IncAnchor.Salary
                dr("IdCoLv") = 1
                dr("Status") = Status.Active
                dr("SId") = 0
                dr("RecordType") = RecordType.Income
                dr("Title") = "Salary"
                dr("Abbreviation") = "Salary"
                dr("ListPosition") = IncAnchor.Salary
                dr("Anchor") = IncAnchor.Salary
                dr("SAnchor") = 0
                dr("Flags") = New String("F"c, 70)
                dr("Pattern") = Pattern
                dr("Calculation") = IncCalculation.Salary
                dr("Rate") = 0
                dr("Basis") = 0
                dr("W2Code") = " "
                dr("ReportCode") = ReportCode.USE_CkHr
                dr("IncGUID") = System.Guid.NewGuid.ToString
            Case IncAnchor.Tips
                dr("IdCoLv") = 1
                dr("Status") = Status.Active
                dr("SId") = 0
                dr("RecordType") = RecordType.Income
                dr("Title") = "Tips"
                dr("Abbreviation") = "Tips"
                dr("ListPosition") = IncAnchor.Tips
                dr("Anchor") = IncAnchor.Tips
                dr("SAnchor") = 0
                dr("Flags") = New String("F"c, 70)
                dr("Pattern") = Pattern
                dr("Calculation") = IncCalculation.Other
                dr("Rate") = 0
                dr("Basis") = 0
                dr("W2Code") = " "
                dr("ReportCode") = 5
                dr("IncGUID") = System.Guid.NewGuid.ToString
            Case IncAnchor.Bonus
                dr("IdCoLv") = 1
                dr("Status") = Status.Active
                dr("SId") = 0
                dr("RecordType") = RecordType.Income
                dr("Title") = "Bonus"
                dr("Abbreviation") = "Bonus"
                dr("ListPosition") = IncAnchor.Bonus
                dr("Anchor") = IncAnchor.Bonus
                dr("SAnchor") = 0
                dr("Flags") = New String("F"c, 70)
                dr("Pattern") = Pattern
                dr("Calculation") = IncCalculation.Other
                dr("Rate") = 0
                dr("Basis") = 0
                dr("W2Code") = " "
                dr("ReportCode") = ReportCode.USE_CkHr
                dr("IncGUID") = System.Guid.NewGuid.ToString
            Case IncAnchor.Commission
                dr("IdCoLv") = 1
                dr("Status") = Status.Active
                dr("SId") = 0
                dr("RecordType") = RecordType.Income
                dr("Title") = "Commission"
                dr("Abbreviation") = "Commissn"
                dr("ListPosition") = IncAnchor.Commission
                dr("Anchor") = IncAnchor.Commission
                dr("SAnchor") = 0
                dr("Flags") = New String("F"c, 70)
                dr("Pattern") = Pattern
                dr("Calculation") = IncCalculation.Other
                dr("Rate") = 0
                dr("Basis") = 0
                dr("W2Code") = " "
                dr("ReportCode") = ReportCode.USE_CkHr
                dr("IncGUID") = System.Guid.NewGuid.ToString
            Case IncAnchor.NonTaxedReimbursements
                dr("IdCoLv") = 1
                dr("Status") = Status.Active
                dr("SId") = 0
                dr("RecordType") = RecordType.Income
                dr("Title") = "Non-Taxed Reimbursements"
                dr("Abbreviation") = "Reimbrs"
                dr("ListPosition") = IncAnchor.NonTaxedReimbursements
                dr("Anchor") = IncAnchor.NonTaxedReimbursements
                dr("SAnchor") = 0
                ' This is the only kind that combines "0" flags, DedPatternType.None and
                ' ReportCode.USE_Reimb.
                dr("Flags") = New String("0"c, 70)
                dr("Pattern") = DedPatternType.None
                dr("Calculation") = IncCalculation.Other
                dr("Rate") = 0
                dr("Basis") = 0
                dr("W2Code") = " "
                dr("ReportCode") = ReportCode.USE_Reimb
                dr("IncGUID") = System.Guid.NewGuid.ToString
            Case IncAnchor.FringeBenefits
                dr("IdCoLv") = 1
                dr("Status") = Status.Active
                dr("SId") = 0
                dr("RecordType") = RecordType.Income
                dr("Title") = "Fringe Benefits"
                dr("Abbreviation") = "Benefits"
                dr("ListPosition") = IncAnchor.FringeBenefits
                dr("Anchor") = IncAnchor.FringeBenefits
                dr("SAnchor") = 0
                dr("Flags") = New String("F"c, 70)
                ' FringeBenefits takes StatusFlags (69111) rather than Pattern (81399), so bits 12
                ' and 13 are left clear.
                dr("Pattern") = StatusFlags
                dr("Calculation") = IncCalculation.Other
                dr("Rate") = 0
                dr("Basis") = 0
                dr("W2Code") = " "
                dr("ReportCode") = 1026
                dr("IncGUID") = System.Guid.NewGuid.ToString
            Case IncAnchor.MealsFurnished
                dr("IdCoLv") = 1
                dr("Status") = Status.Active
                dr("SId") = 0
                dr("RecordType") = RecordType.Income
                dr("Title") = "Meals Furnished"
                dr("Abbreviation") = "Meals"
                dr("ListPosition") = IncAnchor.MealsFurnished
                dr("Anchor") = IncAnchor.MealsFurnished
                dr("SAnchor") = 0
                dr("Flags") = New String("F"c, 70)
                dr("Pattern") = DedPatternType.None
                dr("Calculation") = IncCalculation.Other
                dr("Rate") = 0
                dr("Basis") = 0
                dr("W2Code") = " "
                dr("ReportCode") = ReportCode.USE_W2_Unique
                dr("IncGUID") = System.Guid.NewGuid.ToString
            Case IncAnchor.ThirdPartySickPay
                dr("IdCoLv") = 1
                dr("Status") = Status.Active
                dr("SId") = 0
                dr("RecordType") = RecordType.Income
                dr("Title") = "Third Party Sick Pay"
                dr("Abbreviation") = "Sick Pay"
                dr("ListPosition") = IncAnchor.ThirdPartySickPay
                dr("Anchor") = IncAnchor.ThirdPartySickPay
                dr("SAnchor") = 0
                dr("Flags") = New String("F"c, 70)
                ' 162 is a literal pattern used by no other kind. Any change to the Pattern
                ' arithmetic above does not affect it.
                dr("Pattern") = 162
                dr("Calculation") = IncCalculation.Other
                dr("Rate") = 0
                dr("Basis") = 0
                dr("W2Code") = " "
                dr("ReportCode") = 1032
                dr("IncGUID") = System.Guid.NewGuid.ToString
            Case IncAnchor.ThirdPartySickPayNT
                dr("IdCoLv") = 1
                dr("Status") = Status.Active
                dr("SId") = 0
                dr("RecordType") = RecordType.Income
                dr("Title") = "Third Party Sick Pay No Tax"
                dr("Abbreviation") = "Sick Pay"
                dr("ListPosition") = IncAnchor.ThirdPartySickPayNT
                dr("Anchor") = IncAnchor.ThirdPartySickPayNT
                dr("SAnchor") = 0
                dr("Flags") = New String("F"c, 70)
                dr("Pattern") = DedPatternType.None
                dr("Calculation") = IncCalculation.Other
                dr("Rate") = 0
                dr("Basis") = 0
                ' W2Code is a single space for most kinds. Only this kind ("J") and
                ' LifeInsuranceOver50k ("C") carry a letter.
                dr("W2Code") = "J"
                dr("ReportCode") = ReportCode.USE_W2_Unique
                dr("IncGUID") = System.Guid.NewGuid.ToString
            Case IncAnchor.LifeInsuranceOver50k
                dr("IdCoLv") = 1
                dr("Status") = Status.Active
                dr("SId") = 0
                dr("RecordType") = RecordType.Income
                dr("Title") = "Life Ins Over $50,000"
                dr("Abbreviation") = "Life Ins"
                dr("ListPosition") = IncAnchor.LifeInsuranceOver50k
                dr("Anchor") = IncAnchor.LifeInsuranceOver50k
                dr("SAnchor") = 0
                dr("Flags") = New String("F"c, 70)
                dr("Pattern") = StatusFlags
                dr("Calculation") = IncCalculation.Other
                dr("Rate") = 0
                dr("Basis") = 0
                dr("W2Code") = "C"
                dr("ReportCode") = ReportCode.USE_W2_Unique
                dr("IncGUID") = System.Guid.NewGuid.ToString
            Case IncAnchor.Vacation
                ' The three leave kinds differ from PayRate only in IdCoLv (2, 3, 4), title,
                ' anchor and IncCalculation.Leave. They keep the 6.55 rate and the full Pattern.
                dr("IdCoLv") = 2
                dr("Status") = Status.Active
                dr("SId") = 0
                dr("RecordType") = RecordType.Income
                dr("Title") = "Vacation Pay"
                dr("Abbreviation") = "Vacation"
                dr("ListPosition") = IncAnchor.Vacation
                dr("Anchor") = IncAnchor.Vacation
                dr("SAnchor") = 0
                dr("Flags") = New String("F"c, 70)
                dr("Pattern") = Pattern
                dr("Calculation") = IncCalculation.Leave
                dr("Rate") = 6.55D
                dr("Basis") = 0
                dr("W2Code") = " "
                dr("ReportCode") = ReportCode.USE_CkHr
                dr("IncGUID") = System.Guid.NewGuid.ToString
            Case IncAnchor.Sick
                dr("IdCoLv") = 3
                dr("Status") = Status.Active
                dr("SId") = 0
                dr("RecordType") = RecordType.Income
                dr("Title") = "Sick Pay"
                dr("Abbreviation") = "Sick"
                dr("ListPosition") = IncAnchor.Sick
                dr("Anchor") = IncAnchor.Sick
                dr("SAnchor") = 0
                dr("Flags") = New String("F"c, 70)
                dr("Pattern") = Pattern
                dr("Calculation") = IncCalculation.Leave
                dr("Rate") = 6.55D
                dr("Basis") = 0
                dr("W2Code") = " "
                dr("ReportCode") = ReportCode.USE_CkHr
                dr("IncGUID") = System.Guid.NewGuid.ToString
            Case IncAnchor.Personal
                dr("IdCoLv") = 4
                dr("Status") = Status.Active
                dr("SId") = 0
                dr("RecordType") = RecordType.Income
                dr("Title") = "Personal Pay"
                dr("Abbreviation") = "Personal"
                dr("ListPosition") = IncAnchor.Personal
                dr("Anchor") = IncAnchor.Personal
                dr("SAnchor") = 0
                dr("Flags") = New String("F"c, 70)
                dr("Pattern") = Pattern
                dr("Calculation") = IncCalculation.Leave
                dr("Rate") = 6.55D
                dr("Basis") = 0
                dr("W2Code") = " "
                dr("ReportCode") = ReportCode.USE_CkHr
                dr("IncGUID") = System.Guid.NewGuid.ToString
        End Select
        ' Update sends the single Added row as an INSERT built by the command builder. There is no
        ' Try here, so any database error reaches the caller directly.
        ds.Rows.Add(dr)
        da.Update(ds)
        ' Clearing the locals only drops references. Nothing is disposed and cn is not closed, so
        ' the connection stays with the caller.
        da = Nothing
        cb = Nothing
        ds = Nothing
        dr = Nothing
    End Sub


    ''' <summary>
    ''' Adds the four aCoLv rows in a fixed order and inserts them with one Update. On failure, the
    ''' full exception text is shown in a blocking message box, and Throw then rethrows the same
    ''' exception with its stack intact, so the caller still sees the failure.
    ''' </summary>
    Private Shared Sub InsertLeaveRecords(ByRef cn As OleDbConnection)
        Dim ListPosition As Integer = 0
        Try
            Dim cb As OleDbCommandBuilder
            Dim da As OleDbDataAdapter
            da = New OleDbDataAdapter
            da.SelectCommand = New OleDbCommand("SELECT * FROM aCoLv", cn)
            cb = New OleDbCommandBuilder(da)

            Dim ds As System.Data.DataTable
            Dim dr As DataRow

            ds = New System.Data.DataTable
            da.Fill(ds)

            ' ListPosition is incremented before each row, so positions run 1 for No Leave Type
            ' through 4 for Personal Leave.
            ListPosition += 1
            dr = ds.NewRow
            dr("Status") = Status.Active
            ' Only the None row is RecordType.Fixed with OvertimeFlag False. The three real leave
            ' types are Regular and share EveryHour earning, HoursOnCheck use and OvertimeFlag
            ' True.
            dr("RecordType") = RecordType.Fixed
            dr("Title") = "No Leave Type"
            dr("ShortTitle") = "None"
            dr("Abbreviation") = "Non"
            dr("ListPosition") = ListPosition
            dr("Anchor") = LvAnchor.None
            ' SAnchor is written as the string "0" here, while aCoInc receives the integer 0.
            dr("SAnchor") = "0"
            dr("EarnCalculation") = LvEarnCalculation.None
            dr("UseCalculation") = LvUseCalculation.None
            dr("OvertimeFlag") = False

            ds.Rows.Add(dr)

            ListPosition += 1
            dr = ds.NewRow
            dr("Status") = Status.Active
            dr("RecordType") = RecordType.Regular
            dr("Title") = "Vacation Leave"
            dr("ShortTitle") = "Vacation"
            dr("Abbreviation") = "Vac"
            dr("ListPosition") = ListPosition
            dr("Anchor") = LvAnchor.Vacation
            dr("SAnchor") = "0"
            dr("EarnCalculation") = LvEarnCalculation.EveryHour
            dr("UseCalculation") = LvUseCalculation.HoursOnCheck
            dr("OvertimeFlag") = True
            ds.Rows.Add(dr)

            ListPosition += 1
            dr = ds.NewRow
            dr("Status") = Status.Active
            dr("RecordType") = RecordType.Regular
            dr("Title") = "Sick Leave"
            dr("ShortTitle") = "Sick"
            dr("Abbreviation") = "Sic"
            dr("ListPosition") = ListPosition
            dr("Anchor") = LvAnchor.Sick
            dr("SAnchor") = "0"
            dr("EarnCalculation") = LvEarnCalculation.EveryHour
            dr("UseCalculation") = LvUseCalculation.HoursOnCheck
            dr("OvertimeFlag") = True

            ds.Rows.Add(dr)

            ListPosition += 1
            dr = ds.NewRow
            dr("Status") = Status.Active
            dr("RecordType") = RecordType.Regular
            dr("Title") = "Personal Leave"
            dr("ShortTitle") = "Personal"
            dr("Abbreviation") = "Prs"
            dr("ListPosition") = ListPosition
            dr("Anchor") = LvAnchor.Personal
            dr("SAnchor") = "0"
            dr("EarnCalculation") = LvEarnCalculation.EveryHour
            dr("UseCalculation") = LvUseCalculation.HoursOnCheck
            dr("OvertimeFlag") = True

            ds.Rows.Add(dr)

            ' This single Update inserts all four Added rows in the order they were added to the
            ' table.
            da.Update(ds)
        Catch ex As Exception
            MsgBox(ex.ToString)
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Returns the aCoLv Id for a leave anchor. ExecuteScalar yields the first column of the first
    ''' row, so if several rows share an anchor only the first one returned is used. With no match
    ''' it returns Nothing, which CInt turns into 0.
    ''' </summary>
    Private Shared Function GetLeaveId(ByRef cn As OleDbConnection, ByVal kind As LvAnchor) As Integer
        Dim cm As OleDbCommand
        Dim ans As Integer
        Dim cmdText As String = "SELECT Id FROM aCoLv "
        cmdText &= "WHERE Anchor = ?"
        cm = New OleDbCommand(cmdText, cn)
        ' OleDb binds "?" placeholders by position, so "@Anchor" serves only as a label. CInt
        ' passes the enum's integer value.
        cm.Parameters.AddWithValue("@Anchor", CInt(kind))
        ans = CInt(cm.ExecuteScalar)
        Return ans
    End Function

    ''' <summary>
    ''' Adds two aCkAct rows: a "&lt;None&gt;" placeholder at ListPosition 0 and the payroll
    ''' checking account at 1. Only the second row sets the signature, MICR and font columns; the
    ''' placeholder takes them from it before the insert.
    ''' </summary>
    Private Shared Sub InsertAcctsRecords(ByRef cn As OleDbConnection)
        Dim ListPosition As Integer = 0
        Try
            Dim cm As OleDbCommand
            Dim da As OleDbDataAdapter

            cm = New OleDbCommand
            cm.Connection = cn
            ' TOP 1 loads at most one existing row, which is enough for Fill to supply the column
            ' schema that the command builder and NewRow need.
            cm.CommandText = "SELECT TOP 1 * FROM aCkAct"

            da = New OleDbDataAdapter
            da.SelectCommand = cm

            Dim cb As OleDbCommandBuilder
            cb = New OleDbCommandBuilder(da)

            Dim ds As System.Data.DataTable
            Dim dr As DataRow

            ds = New System.Data.DataTable
            da.Fill(ds)

            ' This is the placeholder account: ListPosition 0, RecordType.Fixed and InRegister 0.
            ' The real account below gets ListPosition 1 and InRegister 1.
            dr = ds.NewRow
            dr("Status") = Status.Active
            dr("SId") = 0
            dr("RecordType") = RecordType.Fixed
            dr("Title") = "<None>"
            dr("ListPosition") = 0
            dr("BankACH") = ""
            dr("Account") = ""
            dr("IdCkStyle") = 0

            dr("TransactionCode") = DDTransactionCode.Disabled

            dr("LastCheckNumber") = 0
            ' Options starts as "0000", and cGen.BitSet is applied at 7, 8 and 9. The second row
            ' repeats the same three calls, so both rows store the same Options value.
            Dim opt As String = "0000"
            opt = cGen.BitSet(opt, 7)
            opt = cGen.BitSet(opt, 8)
            opt = cGen.BitSet(opt, 9)
            dr("Options") = opt

            dr("InRegister") = 0
            dr("Balance") = 0
            dr("PrinterName") = ""
            dr("FontName") = "Courier New"
            dr("FontSize") = 10
            dr("FontStyle") = 0
            dr("UpDown") = 0
            dr("LeftRight") = 0


            ' ListPosition is incremented only after the placeholder is added, so the placeholder
            ' keeps its literal 0 and the account gets 1.
            ds.Rows.Add(dr)
            ListPosition += 1
            dr = ds.NewRow
            dr("Status") = Status.Active
            dr("SId") = 0
            dr("RecordType") = RecordType.Regular
            dr("Title") = "Payroll Checking Account"
            dr("ListPosition") = ListPosition
            dr("BankACH") = ""
            dr("Account") = ""
            dr("IdCkStyle") = 0
            dr("TransactionCode") = DDTransactionCode.Disabled
            dr("LastCheckNumber") = 0
            opt = "0000"
            opt = cGen.BitSet(opt, 7)
            opt = cGen.BitSet(opt, 8)
            opt = cGen.BitSet(opt, 9)
            dr("Options") = opt

            dr("InRegister") = 1
            dr("Balance") = 0

            dr("PrinterName") = ""
            dr("FontName") = "Courier New"
            dr("FontSize") = 10
            dr("FontStyle") = 0
            dr("UpDown") = 0
            dr("LeftRight") = 0
            ' Signature
            dr("Signature") = System.DBNull.Value
            dr("SignatureX") = 0
            dr("SignatureY") = 0
            ' SignatureZoom 100 is the starting zoom, with the signature offset at 0, 0.
            dr("SignatureZoom") = 100
            ' Bank
            dr("MICRBankName") = ""
            dr("MICRBankStreet1") = ""
            dr("MICRBankStreet2") = ""
            dr("MICRBankCity") = ""
            dr("MICRBankState") = ""
            dr("MICRBankPostalCode") = ""
            dr("MICRBankIncludeCountry") = 0
            dr("MICRBankCountry") = ""
            dr("MICRABAFraction") = ""
            dr("MICRSignatureLines") = 1
            ' MICR Account Fields
            dr("MICROnUsCheckNo") = 0
            dr("MICROnUsCheckNoOption") = 0
            dr("MICROnUsPosition") = 31
            ' Fonts
            dr("CoNmFontName") = "Arial"
            ' Company name font is Arial 12 with style 1, while the other label fonts are Arial 10
            ' with style 0. The check text itself uses Courier New 10 on both rows.
            dr("CoNmFontSize") = 12
            dr("CoNmFontStyle") = 1
            dr("CoAdFontName") = "Arial"
            dr("CoAdFontSize") = 10
            dr("CoAdFontStyle") = 0
            dr("BkAdFontName") = "Arial"
            dr("BkAdFontSize") = 10
            dr("BkAdFontStyle") = 0
            dr("LblsFontName") = "Arial"
            dr("LblsFontSize") = 10
            dr("LblsFontStyle") = 0
            dr("PaperSourceKind") = 15
            dr("PaperSourceName") = ""

            ds.Rows.Add(dr)
            ' The placeholder takes the account's signature, MICR, font and paper defaults, as
            ' cCkAct reads every column of an account.
            For Each lo_Col As DataColumn In ds.Columns
                ' The loop expects aCkAct to be empty at Fill, so that Rows(0) is the placeholder
                ' just added. Only columns still DBNull are copied, so the placeholder keeps its
                ' own Title, ListPosition and InRegister. A column it never set, such as
                ' MICROnUsPosition, takes the account's 31.
                If IsDBNull(ds.Rows(0)(lo_Col)) Then ds.Rows(0)(lo_Col) = dr(lo_Col)
            Next

            ' Both rows are still in the Added state, so one Update inserts the placeholder and
            ' then the account, in table order.
            da.Update(ds)
        Catch ex As Exception
            ' As in InsertLeaveRecords, the message box blocks until dismissed, and the exception
            ' is then rethrown unchanged.
            MsgBox(ex.ToString)
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Makes fifteen setupRecIdByMatch calls in source order, each passing "**" as its last
    ''' argument. The arguments mix DpoAnchor and DpoLineAnchor values, and each DpoLineAnchor value
    ''' appears after a DpoAnchor call.
    ''' </summary>
    Private Shared Sub InsertOptionsRecords(ByRef cn As OleDbConnection)
        '~BEGIN_STD_BLOCK -- DO NOT REMOVE OR EDIT --
        Call setupRecIdByMatch(cn, DpoAnchor.BusinessActivitesBASMonthly, "**")
        ' DpoLineAnchor.None follows BusinessActivitesBASMonthly. The next five line anchors,
        ' MICRAndSignature through Comments, follow InfoForOurQuotes.
        Call setupRecIdByMatch(cn, DpoLineAnchor.None, "**")
        Call setupRecIdByMatch(cn, DpoAnchor.InfoForOurQuotes, "**")
        Call setupRecIdByMatch(cn, DpoLineAnchor.MICRAndSignature, "**")
        Call setupRecIdByMatch(cn, DpoLineAnchor.ChkAndForms, "**")
        Call setupRecIdByMatch(cn, DpoLineAnchor.Options, "**")
        Call setupRecIdByMatch(cn, DpoLineAnchor.BankInfo, "**")
        Call setupRecIdByMatch(cn, DpoLineAnchor.Comments, "**")
        ' Paid and CreditsAndAdjustments follow ReportsOption. Sales and Purchases each pair a
        ' DpoAnchor call with the DpoLineAnchor call of the same name.
        Call setupRecIdByMatch(cn, DpoAnchor.ReportsOption, "**")
        Call setupRecIdByMatch(cn, DpoLineAnchor.Paid, "**")
        Call setupRecIdByMatch(cn, DpoLineAnchor.CreditsAndAdjustments, "**")
        Call setupRecIdByMatch(cn, DpoAnchor.Sales, "**")
        Call setupRecIdByMatch(cn, DpoLineAnchor.Sales, "**")
        Call setupRecIdByMatch(cn, DpoAnchor.Purchases, "**")
        Call setupRecIdByMatch(cn, DpoLineAnchor.Purchases, "**")
        '~END_STD_BLOCK -- DO NOT REMOVE OR EDIT --
    End Sub


End Class
