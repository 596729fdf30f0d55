' Mirrors one row of the aCkAct checking-account table in private fields and keeps it in step with
' the database through OleDb. A new account takes the connection constructor's defaults and gets
' its Id from Save, which inserts when Id is 0 and updates the matching row otherwise. The
' constructor with an Id loads an existing row for editing. SaveCheckNumber writes only the last
' check number, and Delete removes, voids or leaves the row depending on which other tables still
' reference it. The shared GetTitle and GetId look up single values on a connection passed to
' them, while Save and SaveCheckNumber use one connection field shared by every instance.
Option Explicit On

Imports System.Data.OleDb
Imports PrivaDex.RenbeTix.Support.cEnum
Imports PrivaDex.RenbeTix.Support

''' <summary>
''' Properties expose each field for reading and writing with no validation; values only reach the
''' database when Save or SaveCheckNumber runs.
''' </summary>
Friend Class cCkAct

    'TABLE mirror and MANAGER

    Private Shared mo_CoConnection As OleDb.OleDbConnection

    Private mb_IsNew As Boolean

    ''' <summary>
    ''' Zero marks a record not yet inserted; Save, SaveCheckNumber and Delete all find the row by
    ''' this value.
    ''' </summary>
    Private mi_Id As Integer
    Private me_Status As Status
    ''' <summary>
    ''' Second key for the account; GetId maps a value of it back to Id.
    ''' </summary>
    Private mi_SId As Integer
    Private me_RecordType As RecordType
    Private ms_Title As String
    Private mi_ListPosition As Integer
    ''' <summary>
    ''' Persisted both by the full Save and by the single-column SaveCheckNumber.
    ''' </summary>
    Private mi_LastCheckNumber As Integer
    ''' <summary>
    ''' Stored unchanged in the Options column; the connection constructor builds its starting value
    ''' through cGen.BitSet.
    ''' </summary>
    Private ms_Options As String
    Private ms_BankACH As String
    Private ms_Account As String
    Private mi_IdCkStyle As Integer
    Private me_TransactionCode As DDTransactionCode
    Private mo_PrintSetup As New cPrintSetup
    ''' <summary>
    ''' Stays Nothing when there is no signature; Save then writes DBNull, and the loading
    ''' constructor assigns it only when the column is not null.
    ''' </summary>
    Private mo_Signature() As Byte
    Private mi_SignatureX As Integer
    Private mi_SignatureY As Integer
    Private mi_SignatureZoom As Integer
    Private mb_InRegister As Boolean
    ''' <summary>
    ''' Saved and loaded with the row, unlike the cleared and end balances below.
    ''' </summary>
    Private mc_Balance As Decimal

    Private ms_MICRBankName As String
    ''' <summary>
    ''' Created by the initializer so the loading constructor can assign its parts directly; Save
    ''' reads every part, so it must not be Nothing when Save runs.
    ''' </summary>
    Private mo_MICRBankAddress As New cAddress
    Private ms_MICRABAFraction As String
    Private mi_MICRSignatureLines As Integer
    Private mb_MICROnUsCheckNo As Boolean
    Private mi_MICROnUsCheckNoOption As Short
    Private mi_MICROnUsPosition As Short
    ''' <summary>
    ''' Each of the four fonts is stored as name, size and style in three columns and rebuilt as a
    ''' new Font on load; they stay Nothing until a connection constructor or a caller sets them.
    ''' </summary>
    Private mo_CoNmFont As Font
    Private mo_CoAdFont As Font
    Private mo_BkAdFont As Font
    Private mo_LblsFont As Font

    ''' <summary>
    ''' A null column loads as 15, the same value a new account gets.
    ''' </summary>
    Private mi_PaperSourceKind As Integer
    Private ms_PaperSourceName As String

    'START-- FIELDS THAT WILL BE NOT BE SAVED

    Private mc_BalanceCleared As Decimal
    ''' <summary>
    ''' Like mc_BalanceCleared, kept only in memory: neither constructor reads it and Save never
    ''' writes it.
    ''' </summary>
    Private mc_BalanceEnd As Decimal

    'END-- FIELDS THAT WILL BE NOT BE SAVED

    Public Sub New()

        'Used when 'RenbeTix Starter' edition is used.

    End Sub

    ''' <summary>
    ''' Replaces the connection shared by all instances, then gives every persisted field its
    ''' new-account default; Id stays 0, so the first Save inserts a row.
    ''' </summary>
    Public Sub New(ByVal ao_CoConnection As OleDb.OleDbConnection)
        'USED TO DEFINE A NEW FIRM THAT WILL BE CREATED

        mo_CoConnection = ao_CoConnection
        mi_Id = 0
        me_Status = Status.Active
        mi_SId = 0
        me_RecordType = RecordType.Normal
        ms_Title = ""
        mi_ListPosition = 0
        mi_LastCheckNumber = 0
        ms_Options = "0000"
        ' Starting from "0000", cGen.BitSet is applied for positions 7, 8 and 9 in turn, each call
        ' taking the previous call's result.
        ms_Options = cGen.BitSet(ms_Options, 7)
        ms_Options = cGen.BitSet(ms_Options, 8)
        ms_Options = cGen.BitSet(ms_Options, 9)
        ms_BankACH = ""
        ms_Account = ""
        mi_IdCkStyle = 0
        me_TransactionCode = DDTransactionCode.CheckingPayment
        mo_PrintSetup = New cPrintSetup
        mi_SignatureX = 0
        mi_SignatureY = 0
        mi_SignatureZoom = 100
        mb_InRegister = True
        mc_Balance = 0
        ms_MICRBankName = ""
        mo_MICRBankAddress = New cAddress
        ms_MICRABAFraction = ""
        mi_MICRSignatureLines = 1
        mb_MICROnUsCheckNo = False
        mi_MICROnUsCheckNoOption = 0 'Do not print checkno in on-us.
        mi_MICROnUsPosition = 31 'Page's 1 boundry.
        ' Bold 12-point Arial for the company name and 10-point regular Arial for the other three
        ' fonts are the defaults Save will store.
        mo_CoNmFont = New Font("Arial", 12, FontStyle.Bold)
        mo_CoAdFont = New Font("Arial", 10, FontStyle.Regular)
        mo_BkAdFont = New Font("Arial", 10, FontStyle.Regular)
        mo_LblsFont = New Font("Arial", 10, FontStyle.Regular)
        mi_PaperSourceKind = 15 'Auto Feed
        ms_PaperSourceName = ""


    End Sub

    ''' <summary>
    ''' Also replaces the shared connection, so later Save calls on any instance use the one passed
    ''' here.
    ''' </summary>
    Public Sub New(ByVal ao_CoConnection As OleDb.OleDbConnection, ByVal ai_Id As Integer)

        'USED TO READ DATA FOR EDIT OR EXPORT

        Dim lo_Cmd As OleDbCommand
        Dim lo_DtpReader As OleDbDataReader
        Dim ls_Sql As String
        mo_CoConnection = ao_CoConnection

        ' The Id is an Integer joined straight into the SQL text.
        ls_Sql = "SELECT * FROM aCkAct WHERE Id =" & ai_Id
        lo_Cmd = New OleDbCommand(ls_Sql, mo_CoConnection)
        ' The reader is opened before the Try, so the Finally below only closes a reader that was
        ' actually opened.
        lo_DtpReader = lo_Cmd.ExecuteReader

        Try
            ' When no row has this Id, Read returns False and the first Item access throws; the
            ' Finally still closes the reader and the exception leaves the constructor.
            lo_DtpReader.Read()
            ' Columns up to Signature are assigned without a null test, so a DBNull in any of them
            ' throws on conversion to the field's type.
            mi_Id = lo_DtpReader.Item("Id")
            me_Status = lo_DtpReader.Item("Status")
            mi_SId = lo_DtpReader.Item("SId")
            me_RecordType = lo_DtpReader.Item("RecordType")
            ms_Title = lo_DtpReader.Item("Title")
            mi_ListPosition = lo_DtpReader.Item("ListPosition")
            mi_LastCheckNumber = lo_DtpReader.Item("LastCheckNumber")
            ms_Options = lo_DtpReader.Item("Options")
            ms_BankACH = lo_DtpReader.Item("BankACH")
            ms_Account = lo_DtpReader.Item("Account")
            mi_IdCkStyle = lo_DtpReader.Item("IdCkStyle")
            me_TransactionCode = lo_DtpReader.Item("TransactionCode")
            mb_InRegister = lo_DtpReader.Item("InRegister")
            mc_Balance = lo_DtpReader.Item("Balance")
            ' Print settings fill the cPrintSetup made by the field initializer rather than a new
            ' object.
            mo_PrintSetup.PrinterName = lo_DtpReader.Item("PrinterName")
            mo_PrintSetup.FontName = lo_DtpReader.Item("FontName")
            mo_PrintSetup.FontSize = lo_DtpReader.Item("FontSize")
            mo_PrintSetup.FontStyle = lo_DtpReader.Item("FontStyle")
            mo_PrintSetup.UpDown = lo_DtpReader.Item("UpDown")
            mo_PrintSetup.LeftRight = lo_DtpReader.Item("LeftRight")
            If Not IsDBNull(lo_DtpReader.Item("Signature")) Then
                mo_Signature = lo_DtpReader.Item("Signature")
            End If

            ' If any of the three reads fails, X and Y are reset to 0 and the zoom to the 100 a new
            ' account gets.
            Try
                mi_SignatureX = lo_DtpReader.Item("SignatureX")
                mi_SignatureY = lo_DtpReader.Item("SignatureY")
                mi_SignatureZoom = lo_DtpReader.Item("SignatureZoom")
            Catch
                mi_SignatureX = 0
                mi_SignatureY = 0
                mi_SignatureZoom = 100

            End Try

            ms_MICRBankName = lo_DtpReader.Item("MICRBankName")
            mo_MICRBankAddress.Street1 = lo_DtpReader.Item("MICRBankStreet1")
            mo_MICRBankAddress.Street2 = lo_DtpReader.Item("MICRBankStreet2")
            mo_MICRBankAddress.City = lo_DtpReader.Item("MICRBankCity")
            mo_MICRBankAddress.State = lo_DtpReader.Item("MICRBankState")
            mo_MICRBankAddress.PostalCode = lo_DtpReader.Item("MICRBankPostalCode")
            mo_MICRBankAddress.IncludeCountry = lo_DtpReader.Item("MICRBankIncludeCountry")
            mo_MICRBankAddress.Country = lo_DtpReader.Item("MICRBankCountry")
            ms_MICRABAFraction = lo_DtpReader.Item("MICRABAFraction")
            mi_MICRSignatureLines = lo_DtpReader.Item("MICRSignatureLines")
            mb_MICROnUsCheckNo = lo_DtpReader.Item("MICROnUsCheckNo")
            mi_MICROnUsCheckNoOption = lo_DtpReader.Item("MICROnUsCheckNoOption")
            mi_MICROnUsPosition = lo_DtpReader.Item("MICROnUsPosition")
            ' Each font is rebuilt from its name column, its size converted to Single and its
            ' style cast to the FontStyle enum.
            mo_CoNmFont = New Font(CStr(lo_DtpReader.Item("CoNmFontName")), CSng(lo_DtpReader.Item("CoNmFontSize")), CType(lo_DtpReader.Item("CoNmFontStyle"), FontStyle))
            mo_CoAdFont = New Font(CStr(lo_DtpReader.Item("CoAdFontName")), CSng(lo_DtpReader.Item("CoAdFontSize")), CType(lo_DtpReader.Item("CoAdFontStyle"), FontStyle))
            mo_BkAdFont = New Font(CStr(lo_DtpReader.Item("BkAdFontName")), CSng(lo_DtpReader.Item("BkAdFontSize")), CType(lo_DtpReader.Item("BkAdFontStyle"), FontStyle))
            mo_LblsFont = New Font(CStr(lo_DtpReader.Item("LblsFontName")), CSng(lo_DtpReader.Item("LblsFontSize")), CType(lo_DtpReader.Item("LblsFontStyle"), FontStyle))

            ' After Signature, only the two paper source columns are tested for null: a null kind
            ' becomes 15 and a null name becomes an empty string.
            If IsDBNull(lo_DtpReader.Item("PaperSourceKind")) Then
                mi_PaperSourceKind = 15
            Else
                mi_PaperSourceKind = lo_DtpReader.Item("PaperSourceKind")
            End If
            If IsDBNull(lo_DtpReader.Item("PaperSourceName")) Then
                ms_PaperSourceName = ""
            Else
                ms_PaperSourceName = lo_DtpReader.Item("PaperSourceName")
            End If


        Finally
            ' Closing here happens whether the reads succeed or throw, which frees the connection
            ' for its next command.
            lo_DtpReader.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Loads the row for mi_Id through a data adapter, copies every persisted field into it and
    ''' lets the command builder generate the INSERT or UPDATE; BalanceCleared and BalanceEnd are
    ''' not written.
    ''' </summary>
    Public Sub Save()

        Dim the_DtaAdpCLCType As OleDbDataAdapter
        Dim lo_CmbBld As OleDbCommandBuilder
        Dim lo_Cmd As OleDbCommand
        Dim lo_tbl As DataTable
        Dim lo_Row As DataRow
        Dim ls_Sql As String

        ' When mi_Id is 0 and no row has that Id, Fill still gives the empty table its columns, so
        ' NewRow below gets the full schema.
        ls_Sql = "SELECT * FROM aCkAct WHERE Id =" & mi_Id
        the_DtaAdpCLCType = New OleDbDataAdapter(ls_Sql, mo_CoConnection)
        ' The builder derives the insert and update statements from this SELECT when Update runs;
        ' generating an update needs the table's primary key.
        lo_CmbBld = New OleDbCommandBuilder(the_DtaAdpCLCType)
        lo_tbl = New DataTable
        the_DtaAdpCLCType.Fill(lo_tbl)

        If mi_Id = 0 Then
            lo_Row = lo_tbl.NewRow
        Else
            ' For a nonzero Id the row must exist; Rows(0) throws when the table came back empty.
            lo_Row = lo_tbl.Rows(0)
        End If
        lo_Row("Status") = me_Status
        lo_Row("SId") = mi_SId
        lo_Row("RecordType") = me_RecordType
        lo_Row("Title") = ms_Title
        lo_Row("ListPosition") = mi_ListPosition
        lo_Row("LastCheckNumber") = mi_LastCheckNumber
        lo_Row("Options") = ms_Options
        lo_Row("BankACH") = ms_BankACH
        lo_Row("Account") = ms_Account
        lo_Row("IdCkStyle") = mi_IdCkStyle
        lo_Row("TransactionCode") = me_TransactionCode
        If mo_Signature Is Nothing Then
            lo_Row("Signature") = DBNull.Value
        Else
            lo_Row("Signature") = mo_Signature
        End If
        lo_Row("SignatureX") = mi_SignatureX
        lo_Row("SignatureY") = mi_SignatureY
        lo_Row("SignatureZoom") = mi_SignatureZoom
        lo_Row("InRegister") = mb_InRegister
        lo_Row("Balance") = mc_Balance

        lo_Row("PrinterName") = mo_PrintSetup.PrinterName
        lo_Row("FontName") = mo_PrintSetup.FontName
        lo_Row("FontSize") = mo_PrintSetup.FontSize
        lo_Row("FontStyle") = mo_PrintSetup.FontStyle
        lo_Row("UpDown") = mo_PrintSetup.UpDown
        lo_Row("LeftRight") = mo_PrintSetup.LeftRight

        lo_Row("MICRBankName") = ms_MICRBankName
        lo_Row("MICRBankStreet1") = mo_MICRBankAddress.Street1
        lo_Row("MICRBankStreet2") = mo_MICRBankAddress.Street2
        lo_Row("MICRBankCity") = mo_MICRBankAddress.City
        lo_Row("MICRBankState") = mo_MICRBankAddress.State
        lo_Row("MICRBankPostalCode") = mo_MICRBankAddress.PostalCode
        lo_Row("MICRBankIncludeCountry") = mo_MICRBankAddress.IncludeCountry
        lo_Row("MICRBankCountry") = mo_MICRBankAddress.Country
        lo_Row("MICRABAFraction") = ms_MICRABAFraction
        lo_Row("MICRSignatureLines") = mi_MICRSignatureLines
        lo_Row("MICROnUsCheckNo") = mb_MICROnUsCheckNo
        lo_Row("MICROnUsCheckNoOption") = mi_MICROnUsCheckNoOption
        lo_Row("MICROnUsPosition") = mi_MICROnUsPosition
        ' Each font is dereferenced here, so Save throws if any of the four is Nothing.
        lo_Row("CoNmFontName") = mo_CoNmFont.Name
        lo_Row("CoNmFontSize") = mo_CoNmFont.Size
        lo_Row("CoNmFontStyle") = mo_CoNmFont.Style
        lo_Row("CoAdFontName") = mo_CoAdFont.Name
        lo_Row("CoAdFontSize") = mo_CoAdFont.Size
        lo_Row("CoAdFontStyle") = mo_CoAdFont.Style
        lo_Row("BkAdFontName") = mo_BkAdFont.Name
        lo_Row("BkAdFontSize") = mo_BkAdFont.Size
        lo_Row("BkAdFontStyle") = mo_BkAdFont.Style
        lo_Row("LblsFontName") = mo_LblsFont.Name
        lo_Row("LblsFontSize") = mo_LblsFont.Size
        lo_Row("LblsFontStyle") = mo_LblsFont.Style

        lo_Row("PaperSourceKind") = mi_PaperSourceKind
        lo_Row("PaperSourceName") = ms_PaperSourceName


        ' Only a new row is added; an existing row is already in the table and setting its fields
        ' marks it modified for Update.
        If mi_Id = 0 Then
            lo_tbl.Rows.Add(lo_Row)
        End If

        'Save changes, update access reconnect data
        the_DtaAdpCLCType.Update(lo_tbl)

        'activate to get the ID created for the new record
        If mi_Id = 0 Then
            ' @@IDENTITY gives the last autonumber created on this connection, so it runs on the
            ' same connection right after Update; ExecuteScalar takes the first row. Storing the
            ' value in mi_Id makes a second Save update the row instead of inserting again.
            ls_Sql = "SELECT @@IDENTITY AS IdNew FROM aCkAct"
            lo_Cmd = New OleDbCommand(ls_Sql, mo_CoConnection)
            mi_Id = lo_Cmd.ExecuteScalar
        End If

    End Sub

    ''' <summary>
    ''' Writes only LastCheckNumber for the row mi_Id; other field changes stay unsaved until Save.
    ''' </summary>
    Public Sub SaveCheckNumber()
        'NO TABLE MANAGER TO WRITE less risk of locking everybody by holding a recordset on the table
        Dim lo_Cmd As New OleDbCommand
        lo_Cmd.Connection = mo_CoConnection
        lo_Cmd.CommandText = "UPDATE aCkAct SET LastCheckNumber = " & mi_LastCheckNumber & " WHERE Id = " & mi_Id
        lo_Cmd.ExecuteNonQuery()
    End Sub

    ''' <summary>
    ''' Counts references in aEm, aPy, aCoDpo, aPmt and aPa, then deletes the row when there are
    ''' none, voids it when no reference is active, and otherwise shows a message and changes
    ''' nothing. It runs on ao_CNN rather than the shared connection and leaves me_Status in memory
    ''' unchanged.
    ''' </summary>
    Public Sub Delete(ByRef ao_CNN As OleDb.OleDbConnection)

        Dim lo_Cmd As OleDbCommand
        Dim lb_DontHaveStatusRecords As Boolean
        Dim lb_DontHaveActiveRecords As Boolean
        Dim lb_HaveEmployeeRecords As Boolean = False
        Dim lb_HavePayrollRecords As Boolean = False
        Dim lb_HavePayeeDepDedRecords As Boolean
        Dim lb_HavePayeePmRecords As Boolean
        Dim ls_Msg As String

        lb_HavePayeeDepDedRecords = False
        lb_HavePayeePmRecords = False
        ' Both flags start True and references clear them: lb_DontHaveStatusRecords means no
        ' referencing row of any status, lb_DontHaveActiveRecords means no active one.
        lb_DontHaveStatusRecords = True
        lb_DontHaveActiveRecords = True

        lo_Cmd = New OleDbCommand
        lo_Cmd.Connection = ao_CNN
        'CHECK IF THE CK ACT IS ASSIGNED TO EMPLOYEES
        lo_Cmd.CommandText = "SELECT COUNT(Id) FROM aEm WHERE IdCkAct = " & mi_Id
        ' Employee rows get no status test, so any employee link clears both flags and blocks even
        ' voiding.
        If CInt(lo_Cmd.ExecuteScalar) > 0 Then
            lb_DontHaveStatusRecords = False
            lb_DontHaveActiveRecords = False
            lb_HaveEmployeeRecords = True
        End If

        'CHECK IF THE CK ACT WAS USED IN PAYROLL
        lo_Cmd.CommandText = "SELECT Count(Id) FROM aPy WHERE IdCkAct = " & mi_Id
        ' A second count, restricted to active rows, runs only when the plain count is positive;
        ' void rows alone clear lb_DontHaveStatusRecords but leave lb_DontHaveActiveRecords True.
        If CInt(lo_Cmd.ExecuteScalar) > 0 Then
            lb_DontHaveStatusRecords = False
            lb_HavePayrollRecords = True
            'IN CASE IT IS THERE A POSITIVE COUNT CHECK FOR ACTIVE RECORDS
            'WHICH WILL BROUGHT TO TRUE lb_DontHaveActiveRecords IF NO RECORDS ARE FOUND
            lo_Cmd.CommandText = "SELECT Count(Id) FROM aPy WHERE IdCkAct = " & mi_Id & " AND Status = " & Status.Active
            'THIS CHECK MUST BE DONE BECAUSE OF A BUG ON VERSION 10.8 WHICH MIGHT
            'CREATE VOID RECORDS WHEN THEY HAVE TO BE DELETED
            If CInt(lo_Cmd.ExecuteScalar) > 0 Then lb_DontHaveActiveRecords = False
        End If

        'CHECK IF THE CK ACT IS ASSIGNED TO TAX DEPOSIT OR DEDUCTION TYPES
        lo_Cmd.CommandText = "SELECT COUNT(Id) FROM aCoDpo WHERE IdCkAct = " & mi_Id
        If CInt(lo_Cmd.ExecuteScalar) > 0 Then
            lb_DontHaveStatusRecords = False
            lb_HavePayeeDepDedRecords = True
            'IN CASE IT IS THERE A POSITIVE COUNT CHECK FOR ACTIVE RECORDS
            'WHICH WILL BROUGHT TO TRUE lb_DontHaveActiveRecords IF NO RECORDS ARE FOUND
            lo_Cmd.CommandText = "SELECT Count(Id) FROM aCoDpo WHERE IdCkAct = " & mi_Id & " AND Status = " & Status.Active
            'THIS CHECK MUST BE DONE BECAUSE OF A BUG ON VERSION 10.8 WHICH MIGHT
            'CREATE VOID RECORDS WHEN THEY HAVE TO BE DELETED
            If CInt(lo_Cmd.ExecuteScalar) > 0 Then lb_DontHaveActiveRecords = False
        End If

        'CHECK IF THE CK ACT WAS USED IN TAX PAYMENTS
        lo_Cmd.CommandText = "SELECT COUNT(Id) FROM aPmt WHERE IdCkAct = " & mi_Id
        If CInt(lo_Cmd.ExecuteScalar) > 0 Then
            lb_DontHaveStatusRecords = False
            lb_HavePayeePmRecords = True
            'IN CASE IT IS THERE A POSITIVE COUNT CHECK FOR ACTIVE RECORDS
            'WHICH WILL BROUGHT TO TRUE lb_DontHaveActiveRecords IF NO RECORDS ARE FOUND 
            lo_Cmd.CommandText = "SELECT Count(Id) FROM aPmt WHERE IdCkAct = " & mi_Id & " AND Status = " & Status.Active
            'THIS CHECK MUST BE DONE BECAUSE OF A BUG ON VERSION 10.8 WHICH MIGHT
            'CREATE VOID RECORDS WHEN THEY HAVE TO BE DELETED
            If CInt(lo_Cmd.ExecuteScalar) > 0 Then lb_DontHaveActiveRecords = False
        End If

        ' References in aPa also set lb_HavePayrollRecords, so the message reports them on the
        ' payroll line.
        lo_Cmd.CommandText = "SELECT Count(Id) FROM aPa WHERE IdCkAct = " & mi_Id
        If CInt(lo_Cmd.ExecuteScalar) > 0 Then
            lb_DontHaveStatusRecords = False
            lb_HavePayrollRecords = True
            'IN CASE IT IS THERE A POSITIVE COUNT CHECK FOR ACTIVE RECORDS
            'WHICH WILL BROUGHT TO TRUE lb_DontHaveActiveRecords IF NO RECORDS ARE FOUND
            lo_Cmd.CommandText = "SELECT Count(Id) FROM aPa WHERE IdCkAct = " & mi_Id & " AND Status = " & Status.Active
            'THIS CHECK MUST BE DONE BECAUSE OF A BUG ON VERSION 10.8 WHICH MIGHT
            'CREATE VOID RECORDS WHEN THEY HAVE TO BE DELETED
            If CInt(lo_Cmd.ExecuteScalar) > 0 Then lb_DontHaveActiveRecords = False
        End If


        ' Example: two void aPy rows and nothing else make lb_DontHaveStatusRecords False and keep
        ' lb_DontHaveActiveRecords True, so the account is voided; a single active aPa row clears
        ' both flags and the message branch runs.
        If lb_DontHaveStatusRecords Then
            lo_Cmd.CommandText = "DELETE FROM aCkAct WHERE Id = " & mi_Id
            lo_Cmd.ExecuteNonQuery()
        ElseIf lb_DontHaveActiveRecords Then
            ' Status.Void is joined into the SQL as its numeric enum value, the same way
            ' Status.Active is in the counts above.
            lo_Cmd.CommandText = "UPDATE aCkAct SET Status = " & Status.Void & " WHERE Id = " & mi_Id
            lo_Cmd.ExecuteNonQuery()
        Else
            ' The message is built only from the flags that were set, one tabbed line per reason.
            ls_Msg = ms_Title & " cannot be deleted because:" & vbCrLf & vbCrLf
            If lb_HaveEmployeeRecords Then ls_Msg = ls_Msg & vbTab & "It is associated with at least one employee" & vbCrLf
            If lb_HavePayrollRecords Then ls_Msg = ls_Msg & vbTab & "It was used in at least one active payroll record" & vbCrLf
            If lb_HavePayeeDepDedRecords Then ls_Msg = ls_Msg & vbTab & "It is associated with at least one tax deposit or deduction payment type" & vbCrLf
            If lb_HavePayeePmRecords Then ls_Msg = ls_Msg & vbTab & "It was used in at least one active tax or deduction payment record" & vbCrLf
            ls_Msg = ls_Msg & vbCrLf & "Before this checking account can be deleted you must remove it from the setup of all employees, Form 1099 recipients, tax deposit types, and deduction payment types.  In addition and you must delete all payroll or payment records that were paid from this account."
            MessageBox.Show(ls_Msg, "Unable to Delete Checking Account", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If

    End Sub

    ''' <summary>
    ''' Returns Nothing when no row has this Id, since ExecuteScalar gives Nothing for an empty
    ''' result.
    ''' </summary>
    Public Shared Function GetTitle(ByVal ao_CoConn As OleDb.OleDbConnection, ByVal ai_Id As Integer) As String

        Dim Cmd As New OleDbCommand
        Cmd.Connection = ao_CoConn
        Cmd.CommandText = "SELECT Title FROM aCkAct WHERE Id = " & ai_Id
        Return Cmd.ExecuteScalar

    End Function


    ''' <summary>
    ''' With no matching SId the Nothing result converts to 0; if several rows share the SId,
    ''' ExecuteScalar returns the first row's Id.
    ''' </summary>
    Public Shared Function GetId(ByVal ao_CoConn As OleDb.OleDbConnection, ByVal ai_SId As Integer) As Integer

        Dim Cmd As New OleDbCommand
        Cmd.Connection = ao_CoConn
        Cmd.CommandText = "SELECT Id FROM aCkAct WHERE SId = " & ai_SId
        Return Cmd.ExecuteScalar()

    End Function


    'Properties

    Public Property Id() As Integer
        Get
            Return mi_Id
        End Get
        Set(ByVal Value As Integer)
            ' Changing Id retargets Save, SaveCheckNumber and Delete; setting 0 makes the next
            ' Save insert a new row.
            mi_Id = Value
        End Set
    End Property

    Public Property Status() As Status
        Get
            Return me_Status
        End Get
        Set(ByVal Value As Status)
            ' Only the in-memory value changes; Delete's voiding writes straight to the table and
            ' does not pass through here.
            me_Status = Value
        End Set
    End Property

    Public Property SId() As Integer
        Get
            Return mi_SId
        End Get
        Set(ByVal Value As Integer)
            mi_SId = Value
        End Set
    End Property

    Public Property RecordType() As RecordType
        Get
            RecordType = me_RecordType
        End Get
        Set(ByVal Value As RecordType)
            me_RecordType = Value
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

    Public Property Title() As String
        Get
            Return ms_Title
        End Get
        Set(ByVal Value As String)
            ms_Title = Value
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

    Public Property IdCkStyle() As Integer
        Get
            Return mi_IdCkStyle
        End Get
        Set(ByVal Value As Integer)
            mi_IdCkStyle = Value
        End Set
    End Property

    Public Property TransactionCode() As DDTransactionCode
        Get
            TransactionCode = me_TransactionCode
        End Get
        Set(ByVal Value As DDTransactionCode)
            me_TransactionCode = Value
        End Set
    End Property

    Public Property LastCheckNumber() As Integer
        Get
            LastCheckNumber = mi_LastCheckNumber
        End Get
        Set(ByVal Value As Integer)
            ' Setting this alone leaves the table untouched; SaveCheckNumber or Save stores it.
            mi_LastCheckNumber = Value
        End Set
    End Property

    Public Property Options() As String
        Get
            Return ms_Options
        End Get
        Set(ByVal Value As String)
            ' Replaces the whole option string, including the positions the connection constructor
            ' set.
            ms_Options = Value
        End Set
    End Property

    Public Property InRegister() As Boolean
        Get
            Return mb_InRegister
        End Get
        Set(ByVal Value As Boolean)
            mb_InRegister = Value
        End Set
    End Property

    Public Property Balance() As Decimal
        Get
            Return mc_Balance
        End Get
        Set(ByVal Value As Decimal)
            mc_Balance = Value
        End Set
    End Property

    ''' <summary>
    ''' Memory only; neither constructor loads it and Save never writes it.
    ''' </summary>
    Public Property BalanceCleared() As Decimal
        Get
            Return mc_BalanceCleared
        End Get
        Set(ByVal Value As Decimal)
            mc_BalanceCleared = Value
        End Set
    End Property

    Public Property BalanceEnd() As Decimal
        Get
            Return mc_BalanceEnd
        End Get
        Set(ByVal Value As Decimal)
            mc_BalanceEnd = Value
        End Set
    End Property

    ''' <summary>
    ''' Save reads all six print columns from this object, so it must not be set to Nothing.
    ''' </summary>
    Public Property PrintSetup() As cPrintSetup
        Get
            Return mo_PrintSetup
        End Get
        Set(ByVal Value As cPrintSetup)
            mo_PrintSetup = Value
        End Set
    End Property

    Public Property Signature() As Byte()
        Get
            Return mo_Signature
        End Get
        Set(ByVal Value() As Byte)
            ' Setting Nothing makes the next Save store DBNull in the Signature column.
            mo_Signature = Value
        End Set
    End Property

    Public Property SignatureX() As Integer
        Get
            Return mi_SignatureX
        End Get
        Set(ByVal Value As Integer)
            mi_SignatureX = Value
        End Set
    End Property

    Public Property SignatureY() As Integer
        Get
            Return mi_SignatureY
        End Get
        Set(ByVal Value As Integer)
            mi_SignatureY = Value
        End Set
    End Property

    Public Property SignatureZoom() As Integer
        Get
            Return mi_SignatureZoom
        End Get
        Set(ByVal Value As Integer)
            mi_SignatureZoom = Value
        End Set
    End Property

    Public Property MICRBankName() As String
        Get
            Return ms_MICRBankName
        End Get
        Set(ByVal Value As String)
            ms_MICRBankName = Value
        End Set
    End Property

    Public Property MICRBankAddress() As cAddress
        Get
            Return mo_MICRBankAddress
        End Get
        Set(ByVal Value As cAddress)
            ' Save reads all eight address parts from this object, so it must not be set to
            ' Nothing.
            mo_MICRBankAddress = Value
        End Set
    End Property

    Public Property MICRABAFraction() As String
        Get
            Return ms_MICRABAFraction
        End Get
        Set(ByVal Value As String)
            ms_MICRABAFraction = Value
        End Set
    End Property

    Public Property MICRSignatureLines() As Integer
        Get
            Return mi_MICRSignatureLines
        End Get
        Set(ByVal Value As Integer)
            mi_MICRSignatureLines = Value
        End Set
    End Property

    Public Property MICROnUsCheckNo() As Boolean
        Get
            Return mb_MICROnUsCheckNo
        End Get
        Set(ByVal Value As Boolean)
            mb_MICROnUsCheckNo = Value
        End Set
    End Property

    Public Property MICROnUsCheckNoOption() As Short
        Get
            Return mi_MICROnUsCheckNoOption
        End Get
        Set(ByVal Value As Short)
            mi_MICROnUsCheckNoOption = Value
        End Set
    End Property

    Public Property MICROnUsPosition() As Short
        Get
            Return mi_MICROnUsPosition
        End Get
        Set(ByVal Value As Short)
            mi_MICROnUsPosition = Value
        End Set
    End Property

    Public Property CoNmFont() As Font
        Get
            Return mo_CoNmFont
        End Get
        Set(ByVal Value As Font)
            ' The same rule holds for all four font properties: Save reads Name, Size and Style,
            ' so none may be Nothing.
            mo_CoNmFont = Value
        End Set
    End Property

    Public Property CoAdFont() As Font
        Get
            Return mo_CoAdFont
        End Get
        Set(ByVal Value As Font)
            mo_CoAdFont = Value
        End Set
    End Property

    Public Property BkAdFont() As Font
        Get
            Return mo_BkAdFont
        End Get
        Set(ByVal Value As Font)
            mo_BkAdFont = Value
        End Set
    End Property

    Public Property LblsFont() As Font
        Get
            Return mo_LblsFont
        End Get
        Set(ByVal Value As Font)
            mo_LblsFont = Value
        End Set
    End Property


    Public Property PaperSourceKind() As Integer
        Get
            Return mi_PaperSourceKind
        End Get
        Set(ByVal Value As Integer)
            ' Saved as is; only a null column on load is replaced by 15.
            mi_PaperSourceKind = Value
        End Set
    End Property

    Public Property PaperSourceName() As String
        Get
            Return ms_PaperSourceName
        End Get
        Set(ByVal Value As String)
            ' Saved as is; a null column on load becomes an empty string.
            ms_PaperSourceName = Value
        End Set
    End Property


End Class
