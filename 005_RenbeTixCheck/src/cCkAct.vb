Option Explicit On 
Option Strict On

Imports System.Data.OleDb

''' <summary>
''' Holds one row of aCkAct, the company checking account used to pay payroll and tax or deduction
''' payments. The editing constructor loads the row, Save writes it back, SaveCheckNumber writes
''' only LastCheckNumber, and Delete removes the row or marks it inactive. An instance built with a
''' connection keeps that connection; one built without a connection uses whichever connection the
''' last constructor that takes a connection stored.
''' </summary>
Public Class cCkAct

#Region " Class Data "

    '   These are the class's private variables
    Shared mo_CNN As OleDbConnection                    'Winpen's Connection
    Private mo_OwnCNN As OleDbConnection                'This account's connection

    Private mb_IsNew As Boolean
    Private mi_Id As Integer
    Private me_Status As Support.cEnum.Status
    Private mi_SId As Integer
    Private me_RecordType As Support.cEnum.RecordType
    Private ms_Title As String
    Private mi_ListPosition As Integer
    Private mi_LastCheckNumber As Integer
    Private ms_Options As String
    Private ms_BankACH As String
    Private ms_Account As String
    Private mi_IdCkStyle As Integer
    Private me_TransactionCode As Support.cEnum.DDTransactionCode
    Private moToPrintS As New Support.cPrintSetup   'The print setup for this checking account
    Private myImage() As Byte                       'The signature's image data
    Private mi_SignatureX As Integer
    Private mi_SignatureY As Integer
    Private mi_SignatureZoom As Integer
    Private mb_InRegister As Boolean
    ''' <summary>
    ''' Of the three balances, only Balance is read from and written to aCkAct. BalanceCleared and
    ''' BalanceEnd live only in memory and start at zero.
    ''' </summary>
    Private mn_Balance As Decimal
    Private mn_BalanceCleared As Decimal
    Private mn_BalanceEnd As Decimal
    Private ms_MICRBankName As String
    Private moMICRBankAddress As New Support.cAddress
    Private ms_MICRABAFraction As String
    Private mi_MICRSignatureLines As Integer
    Private mb_MICROnUsCheckNo As Boolean
    Private mi16_MICROnUsCheckNoOption As Short
    Private mi16_MICROnUsPosition As Short
    Private moCoNmFont As System.Drawing.Font
    Private moCoAdFont As System.Drawing.Font
    Private moBkAdFont As System.Drawing.Font
    Private moLblsFont As System.Drawing.Font
    Private mi_PaperSourceKind As Integer
    Private ms_PaperSourceName As String

#End Region

#Region " Class Events "

    ''' <summary>
    ''' This constructor sets no defaults. Fonts, Options, strings and the signature stay Nothing,
    ''' numbers stay zero, and the shared connection keeps whatever an earlier constructor stored.
    ''' Assign every needed property before this object is saved or printed.
    ''' </summary>
    Public Sub New()
        ' *  Procedure:
        ' *      New
        ' *  Parameters:
        ' *      None
        ' *  Return Value:
        ' *      None
        ' *  Description:
        ' *      This is the class's constructor for a new empty object
        ' *  Assumptions:
        ' *  Effects:

        Return
    End Sub

    ''' <summary>
    ''' Builds a new, unsaved account. It keeps this connection for itself and also replaces the
    ''' shared connection used by objects built without one. Id stays 0, and that is what makes
    ''' Save insert a row rather than update one.
    ''' </summary>
    Public Sub New(ByVal ao_CoConnection As OleDbConnection)
        ' *  Procedure:
        ' *      New
        ' *  Parameters:
        ' *      Name                Type                I / O       Description
        ' *      ao_CoConnection     OleDbConnection     I           Company's Connection

        ' *  Return Value:
        ' *      None
        ' *  Description:
        ' *      This is the class's constructor for a new record
        ' *  Assumptions:
        ' *  Effects:

        'Save the database connection
        mo_CNN = ao_CoConnection
        mo_OwnCNN = ao_CoConnection

        'Initialize the id number
        mi_Id = 0

        'Set the Defaults
        me_Status = Support.cEnum.Status.Active
        mi_SId = 0
        me_RecordType = Support.cEnum.RecordType.Name
        ms_Title = ""
        mi_ListPosition = 0
        mi_LastCheckNumber = 0
        ' The options start from "0000", and Support.cGen.BitSet then switches on positions 7, 8
        ' and 9 for every new account. The three comments that follow give the meaning of each
        ' position. Positions must not shift, because other code reads them by number.
        ms_Options = "0000"

        'Enable the Include last check number on print of the checks
        ms_Options = Support.cGen.BitSet(ms_Options, 7)

        'Enable Include the ACH in the register check
        ms_Options = Support.cGen.BitSet(ms_Options, 8)

        'Enable include the account number in the register check
        ms_Options = Support.cGen.BitSet(ms_Options, 9)

        ms_BankACH = ""
        ms_Account = ""
        mi_IdCkStyle = 0
        me_TransactionCode = Support.cEnum.DDTransactionCode.PPD
        moToPrintS = New Support.cPrintSetup
        mi_SignatureX = 0
        mi_SignatureY = 0
        ' New accounts start with a zoom of 100. An account loaded through the failure path in the
        ' editing constructor gets the same 100.
        mi_SignatureZoom = 100
        mb_InRegister = True
        mn_Balance = 0
        ms_MICRBankName = ""
        moMICRBankAddress = New Support.cAddress
        ' This is the starting text for the ABA fraction. It is stored and printed as text and is
        ' never checked here.
        ms_MICRABAFraction = "000000/000000000"
        mi_MICRSignatureLines = 1
        mb_MICROnUsCheckNo = False
        mi16_MICROnUsCheckNoOption = 0
        mi16_MICROnUsPosition = 31

        ' Save stores only the name, size and style of each font. A font set through the
        ' properties with a unit other than points will come back in points after a reload,
        ' because the editing constructor rebuilds fonts with the name, size and style
        ' constructor.
        moCoNmFont = New Drawing.Font("Arial", 12, FontStyle.Bold)
        moCoAdFont = New Drawing.Font("Arial", 10, FontStyle.Regular)
        moBkAdFont = New Drawing.Font("Arial", 10, FontStyle.Regular)
        moLblsFont = New Drawing.Font("Arial", 10, FontStyle.Regular)

        ' The editing constructor uses the same 15 when PaperSourceKind is null in the row, so old
        ' rows and new accounts get the same paper source.
        mi_PaperSourceKind = 15
        ms_PaperSourceName = ""

    End Sub

    ''' <summary>
    ''' Loads the aCkAct row with this Id, and also replaces the connection shared by all instances.
    ''' Only Signature, PaperSourceKind and PaperSourceName may be null in the row. A null in any
    ''' other column makes its conversion throw, and the reader is then closed before the error
    ''' is passed on.
    ''' </summary>
    Public Sub New(ByVal ao_CoConnection As OleDbConnection, ByVal ai_Id As Integer)
        ' *  Procedure:
        ' *      New
        ' *  Parameters:
        ' *      Name                Type                I / O       Description
        ' *      ao_CoConnection     OleDbConnection     I           Company's Connection
        ' *      ai_Id               Integer             I           Id Number of the record
        ' *                                                          to be edited
        ' *  Return Value:
        ' *      None
        ' *  Description:
        ' *      This is the class's constructor for editing an existing object
        ' *  Assumptions:
        ' *  Effects:

        Dim lo_CoCommand As OleDbCommand                'Summary Command
        Dim lo_CoReader As OleDbDataReader              'Summary Reader
        Dim ls_SQL As String

        'Save the connection
        mo_CNN = ao_CoConnection
        mo_OwnCNN = ao_CoConnection

        'Go get the source row for this company
        ls_SQL = "SELECT * FROM aCkAct WHERE Id =" & ai_Id
        lo_CoCommand = New OleDbCommand(ls_SQL, mo_CNN)
        ' The return value of Read is ignored. If no row has this Id, the first Item access
        ' throws, because the reader has no current row.
        lo_CoReader = lo_CoCommand.ExecuteReader
        Try

            'Se the pointer to the next record in the reader
            lo_CoReader.Read()

            'Initialize the class's varible to represent this source in the table
            mi_Id = CInt(lo_CoReader.Item("Id"))
            ' The Id is taken from the row rather than from ai_Id, so the object holds exactly the key
            ' that Save and Delete will later use.
            me_Status = CType(lo_CoReader.Item("Status"), Support.cEnum.Status)
            mi_SId = CInt(lo_CoReader.Item("SId"))
            me_RecordType = CType(lo_CoReader.Item("RecordType"), Support.cEnum.RecordType)
            ms_Title = CStr(lo_CoReader.Item("Title"))
            mi_ListPosition = CInt(lo_CoReader.Item("ListPosition"))
            mi_LastCheckNumber = CInt(lo_CoReader.Item("LastCheckNumber"))
            ms_Options = CStr(lo_CoReader.Item("Options"))
            ms_BankACH = CStr(lo_CoReader.Item("BankACH"))
            ms_Account = CStr(lo_CoReader.Item("Account"))
            mi_IdCkStyle = CInt(lo_CoReader.Item("IdCkStyle"))
            me_TransactionCode = CType(lo_CoReader.Item("TransactionCode"), Support.cEnum.DDTransactionCode)
            mb_InRegister = CBool(lo_CoReader.Item("InRegister"))
            mn_Balance = CDec(lo_CoReader.Item("Balance"))

            'Get the printer settings
            moToPrintS.PrinterName = CStr(lo_CoReader.Item("PrinterName"))
            moToPrintS.FontName = CStr(lo_CoReader.Item("FontName"))
            moToPrintS.FontSize = CSng(lo_CoReader.Item("FontSize"))
            moToPrintS.FontStyle = CType(lo_CoReader.Item("FontStyle"), FontStyle)
            moToPrintS.UpDown = CInt(lo_CoReader.Item("UpDown"))
            moToPrintS.LeftRight = CInt(lo_CoReader.Item("LeftRight"))

            'Get the signature Image bytes
            If IsDBNull(lo_CoReader.Item("Signature")) = False Then
                ' With a null Signature column, myImage stays Nothing, and Save then writes null back.
                ' An account without a signature therefore round-trips unchanged.
                myImage = CType(lo_CoReader.Item("Signature"), Byte())
            End If

            'Find out the location of the signature and the zoom factor
            Try
                ' The three signature values are read inside one Try block, so a failure on any of
                ' them, such as a null, drops to the Catch.
                mi_SignatureX = CInt(lo_CoReader.Item("SignatureX"))
                mi_SignatureY = CInt(lo_CoReader.Item("SignatureY"))
                mi_SignatureZoom = CInt(lo_CoReader.Item("SignatureZoom"))

            Catch
                ' The Catch resets X and Y, and sets SignatureZoom to the 100 that new accounts
                ' get.
                mi_SignatureX = 0
                mi_SignatureY = 0
                mi_SignatureZoom = 100

            End Try

            'Get the MICRBank settings
            ms_MICRBankName = CStr(lo_CoReader.Item("MICRBankName"))
            moMICRBankAddress.Street1 = CStr(lo_CoReader.Item("MICRBankStreet1"))
            moMICRBankAddress.Street2 = CStr(lo_CoReader.Item("MICRBankStreet2"))
            moMICRBankAddress.City = CStr(lo_CoReader.Item("MICRBankCity"))
            moMICRBankAddress.State = CStr(lo_CoReader.Item("MICRBankState"))
            moMICRBankAddress.PostalCode = CStr(lo_CoReader.Item("MICRBankPostalCode"))
            moMICRBankAddress.IncludeCountry = CBool(lo_CoReader.Item("MICRBankIncludeCountry"))
            moMICRBankAddress.Country = CStr(lo_CoReader.Item("MICRBankCountry"))
            ms_MICRABAFraction = CStr(lo_CoReader.Item("MICRABAFraction"))
            mi_MICRSignatureLines = CInt(lo_CoReader.Item("MICRSignatureLines"))
            mb_MICROnUsCheckNo = CBool(lo_CoReader.Item("MICROnUsCheckNo"))
            mi16_MICROnUsCheckNoOption = CShort(lo_CoReader.Item("MICROnUsCheckNoOption"))
            mi16_MICROnUsPosition = CShort(lo_CoReader.Item("MICROnUsPosition"))

            ' Each font is rebuilt from three columns, which are written by Save from Name, Size and
            ' Style. The size is read as a Single and the style is cast to FontStyle.
            moCoNmFont = New Drawing.Font(CStr(lo_CoReader.Item("CoNmFontName")), _
                            CSng(lo_CoReader.Item("CoNmFontSize")), _
                            CType(lo_CoReader.Item("CoNmFontStyle"), FontStyle))

            moCoAdFont = New Drawing.Font(CStr(lo_CoReader.Item("CoAdFontName")), _
                            CSng(lo_CoReader.Item("CoAdFontSize")), _
                            CType(lo_CoReader.Item("CoAdFontStyle"), FontStyle))

            moBkAdFont = New Drawing.Font(CStr(lo_CoReader.Item("BkAdFontName")), _
                            CSng(lo_CoReader.Item("BkAdFontSize")), _
                            CType(lo_CoReader.Item("BkAdFontStyle"), FontStyle))

            moLblsFont = New Drawing.Font(CStr(lo_CoReader.Item("LblsFontName")), _
                            CSng(lo_CoReader.Item("LblsFontSize")), _
                            CType(lo_CoReader.Item("LblsFontStyle"), FontStyle))

            ' Both paper source columns may be null in older rows, so they are checked before
            ' converting. The other columns get no such check.
            If IsDBNull(lo_CoReader.Item("PaperSourceKind")) = True Then
                mi_PaperSourceKind = 15
            Else
                mi_PaperSourceKind = CInt(lo_CoReader.Item("PaperSourceKind"))
            End If

            If IsDBNull(lo_CoReader.Item("PaperSourceName")) = True Then
                ms_PaperSourceName = ""
            Else
                ms_PaperSourceName = CStr(lo_CoReader.Item("PaperSourceName"))
            End If

        Finally
            'Close the command object
            lo_CoReader.Close()
        End Try

    End Sub

    Private Function CurrentConnection() As OleDbConnection
        If mo_OwnCNN Is Nothing Then Return mo_CNN
        Return mo_OwnCNN
    End Function

    ''' <summary>
    ''' Inserts the row when Id is 0 and otherwise updates the row with this Id. The check is only
    ''' on Id, so changing Id through its property changes which path runs. Every column is written
    ''' from the fields, including ones this object never changed.
    ''' </summary>
    Public Sub Save()
        ' *  Procedure:
        ' *      Save
        ' *  Parameters:
        ' *      None
        ' *  Return Value:
        ' *      None
        ' *  Description:
        ' *      This procedure updates a row in the database table with the data represnted
        ' *      by this data object.  This should only be called if the data object represents
        ' *      a row that already exists in the table and only the values in the row need
        ' *      to be changed.
        ' *  Assumptions:
        ' *  Effects:

        Dim lo_CoCommand As OleDbCommand                'Summary Command
        Dim lo_CoAdapter As OleDbDataAdapter            'Summary DataAdapter
        Dim lo_CoSummaryCB As OleDbCommandBuilder       'Summary Command Builder
        Dim lo_CoRow As DataRow                         'Summary Row
        Dim lo_CoTable As DataTable                     'Summary Table
        Dim ls_SQL As String

        'Open the Command Object
        ls_SQL = "SELECT * FROM aCkAct WHERE Id =" & mi_Id
        lo_CoAdapter = New OleDbDataAdapter(ls_SQL, CurrentConnection())
        ' The command builder generates the insert and update commands that Update needs from the
        ' SELECT. It depends on the selected columns including the key, which SELECT * does.
        lo_CoSummaryCB = New OleDbCommandBuilder(lo_CoAdapter)
        lo_CoTable = New DataTable
        ' When Id is 0, a fresh row is built, whatever the fill returned. For any other Id,
        ' Rows(0) throws if no row with that Id exists, so Save never creates a row for a nonzero
        ' Id.
        lo_CoAdapter.Fill(lo_CoTable)

        'If this is a record being added add a row
        If mi_Id = 0 Then
            lo_CoRow = lo_CoTable.NewRow
        Else
            'If it is an existing row get the row
            lo_CoRow = lo_CoTable.Rows(0)
        End If

        'Set the Values
        lo_CoRow("Status") = me_Status
        lo_CoRow("SId") = mi_SId
        lo_CoRow("RecordType") = me_RecordType
        lo_CoRow("Title") = ms_Title
        lo_CoRow("ListPosition") = mi_ListPosition
        lo_CoRow("LastCheckNumber") = mi_LastCheckNumber
        lo_CoRow("Options") = ms_Options
        lo_CoRow("BankACH") = ms_BankACH
        lo_CoRow("Account") = ms_Account
        lo_CoRow("IdCkStyle") = mi_IdCkStyle
        lo_CoRow("TransactionCode") = me_TransactionCode
        ' A Nothing image is written as DBNull, because a DataRow column cannot hold Nothing for
        ' binary data.
        If myImage Is Nothing Then
            lo_CoRow("Signature") = DBNull.Value
        Else
            lo_CoRow("Signature") = myImage
        End If
        lo_CoRow("SignatureX") = mi_SignatureX
        lo_CoRow("SignatureY") = mi_SignatureY
        lo_CoRow("SignatureZoom") = mi_SignatureZoom
        lo_CoRow("InRegister") = mb_InRegister
        lo_CoRow("Balance") = mn_Balance

        'Save the check setup data
        lo_CoRow("PrinterName") = moToPrintS.PrinterName
        lo_CoRow("FontName") = moToPrintS.FontName
        lo_CoRow("FontSize") = moToPrintS.FontSize
        lo_CoRow("FontStyle") = moToPrintS.FontStyle
        lo_CoRow("UpDown") = moToPrintS.UpDown
        lo_CoRow("LeftRight") = moToPrintS.LeftRight

        'Save the MICR Bank Information
        lo_CoRow("MICRBankName") = ms_MICRBankName
        lo_CoRow("MICRBankStreet1") = moMICRBankAddress.Street1
        lo_CoRow("MICRBankStreet2") = moMICRBankAddress.Street2
        lo_CoRow("MICRBankCity") = moMICRBankAddress.City
        lo_CoRow("MICRBankState") = moMICRBankAddress.State
        lo_CoRow("MICRBankPostalCode") = moMICRBankAddress.PostalCode
        lo_CoRow("MICRBankIncludeCountry") = moMICRBankAddress.IncludeCountry
        lo_CoRow("MICRBankCountry") = moMICRBankAddress.Country
        lo_CoRow("MICRABAFraction") = ms_MICRABAFraction
        lo_CoRow("MICRSignatureLines") = mi_MICRSignatureLines
        lo_CoRow("MICROnUsCheckNo") = mb_MICROnUsCheckNo
        lo_CoRow("MICROnUsCheckNoOption") = mi16_MICROnUsCheckNoOption
        lo_CoRow("MICROnUsPosition") = mi16_MICROnUsPosition
        ' Each font is split into name, size and style columns. The editing constructor rebuilds
        ' the font from these same three columns, so the column names must match in both places.
        lo_CoRow("CoNmFontName") = moCoNmFont.Name
        lo_CoRow("CoNmFontSize") = moCoNmFont.Size
        lo_CoRow("CoNmFontStyle") = moCoNmFont.Style
        lo_CoRow("CoAdFontName") = moCoAdFont.Name
        lo_CoRow("CoAdFontSize") = moCoAdFont.Size
        lo_CoRow("CoAdFontStyle") = moCoAdFont.Style
        lo_CoRow("BkAdFontName") = moBkAdFont.Name
        lo_CoRow("BkAdFontSize") = moBkAdFont.Size
        lo_CoRow("BkAdFontStyle") = moBkAdFont.Style
        lo_CoRow("LblsFontName") = moLblsFont.Name
        lo_CoRow("LblsFontSize") = moLblsFont.Size
        lo_CoRow("LblsFontStyle") = moLblsFont.Style
        lo_CoRow("PaperSourceKind") = mi_PaperSourceKind
        lo_CoRow("PaperSourceName") = ms_PaperSourceName

        'Add the row back to the table
        If mi_Id = 0 Then lo_CoTable.Rows.Add(lo_CoRow)

        'Save the updated table
        lo_CoAdapter.Update(lo_CoTable)

        ' @@IDENTITY returns the last identity value generated on this connection. It must run
        ' right after Update, on the same connection and with no other insert in between, or the
        ' wrong Id is stored. After this step, Id is nonzero, so a second Save updates the same
        ' row rather than inserting another.
        If mi_Id = 0 Then
            ls_SQL = "SELECT @@IDENTITY AS IdNew FROM aCkAct"
            lo_CoCommand = New OleDbCommand(ls_SQL, CurrentConnection())
            mi_Id = CInt(lo_CoCommand.ExecuteScalar)
        End If

    End Sub

    ''' <summary>
    ''' Writes only LastCheckNumber, so other unsaved changes on this object stay out of the
    ''' database. If no row matches Id, for example on an unsaved account with Id 0, no row changes
    ''' and no error is raised.
    ''' </summary>
    Public Sub SaveCheckNumber()
        Dim lo_CoCmd As New OleDbCommand

        ' *  Procedure:
        ' *      SaveCheckNumber
        ' *  Parameters:
        ' *      Name                Type            I / O       Description
        ' *      (None)
        ' *  Return Value:
        ' *      None
        ' *  Description:
        ' *      Update the last check number
        ' *  Assumptions:
        ' *      The connectionis open
        ' *      This account exists on the database
        ' *  Effects:
        ' *      The last check number is updated in the database

        lo_CoCmd.Connection = CurrentConnection()
        lo_CoCmd.CommandText = "UPDATE aCkAct " & _
            "SET LastCheckNumber = " & mi_LastCheckNumber & _
            " WHERE Id = " & mi_Id
        lo_CoCmd.ExecuteNonQuery()

    End Sub

    ''' <summary>
    ''' Uses the connection passed in, not the shared one. The account is physically deleted only
    ''' when no row in aEm, aPy, aCoDpo, aPmt or aPa points to it. Otherwise it is set Inactive,
    ''' provided no employee points to it and none of the other four tables has an Active row for
    ''' it. When neither is possible, the reasons are shown in a message box. The in-memory Status
    ''' is never changed by this method.
    ''' </summary>
    Public Sub Delete(ByRef ao_CNN As OleDbConnection)
        ' *  Procedure:
        ' *      Delete
        ' *  Parameters:
        ' *      Name                Type                I / O       Description
        ' *      ao_CNN              OleDbConnection     I           Connection to the database
        ' *  Return Value:
        ' *      None
        ' *  Description:
        ' *      This procedure deletes this record from the database
        ' *  Assumptions:
        ' *      The connection to WinPen is already open.
        ' *  Effects:

        Dim lo_CoCommand As OleDbCommand                       'Summary Command
        Dim lb_Cnt As Boolean                           'If TRUE the main record count
        Dim lb_Inactivate As Boolean                    'If TRUE then inactivate the record
        Dim lb_InuseTd As Boolean
        Dim lb_InUseDd As Boolean
        Dim lb_InUseEm As Boolean
        Dim lb_InUsePy As Boolean
        Dim lsSQL As String

        lb_InuseTd = False
        lb_InUseDd = False
        lb_InUseEm = False
        lb_InUsePy = False
        ' lb_Cnt becomes False as soon as any table references the account. lb_Inactivate becomes
        ' False on an employee reference or on an Active row in the other tables. For example,
        ' with only inactive aPy rows, lb_Cnt is False and lb_Inactivate stays True, so the
        ' account is marked Inactive with no message.
        lb_Inactivate = True
        lb_Cnt = True

        lo_CoCommand = New OleDbCommand
        lo_CoCommand.Connection = ao_CNN

        'Check for any associated Employee records
        lo_CoCommand.CommandText = "SELECT COUNT(Id) FROM aEm " & _
            "WHERE IdCkAct = " & mi_Id
        ' Any employee reference, active or not, rules out both deleting and inactivating the
        ' account.
        If CInt(lo_CoCommand.ExecuteScalar) > 0 Then
            lb_Cnt = False
            lb_Inactivate = False
            lb_InUseEm = True
        End If

        'Check for any associated active payroll records (if it has
        'not already been established that it cannot be physically
        'deleted from the database.
        lo_CoCommand.CommandText = "SELECT Count(Id) FROM aPy " & _
            "WHERE IdCkAct = " & mi_Id
        ' Any payroll row blocks the physical delete. Only an Active payroll row also blocks
        ' inactivation, so a second count is run with the status filter.
        If CInt(lo_CoCommand.ExecuteScalar) > 0 Then
            lb_Cnt = False
            lb_InUsePy = True
            'This is an active payroll so check to see if that is
            lo_CoCommand.CommandText = "SELECT Count(Id) FROM aPy " & _
                "WHERE IdCkAct = " & mi_Id & " AND Status = " & _
                CInt(Support.cEnum.Status.Active)
            'The accoun is in use, set the haveActivePy flag to true
            If CInt(lo_CoCommand.ExecuteScalar) > 0 Then lb_Inactivate = False
        End If

        'Check for any associated DdpoD
        lo_CoCommand.CommandText = "SELECT COUNT(Id) FROM aCoDpo " & _
             "WHERE IdCkAct = " & mi_Id
        ' This is the same two-step count as for payroll, run against aCoDpo. It sets lb_InUseDd
        ' for the message.
        If CInt(lo_CoCommand.ExecuteScalar) > 0 Then
            lb_Cnt = False
            lb_InUseDd = True

            'Check for any associated active deposit records
            lo_CoCommand.CommandText = "SELECT Count(Id) FROM aCoDpo " & _
                "WHERE IdCkAct = " & mi_Id & " AND Status = " & _
                CInt(Support.cEnum.Status.Active)
            'The accoun is in use, set the haveActivePy flag to true
            If CInt(lo_CoCommand.ExecuteScalar) > 0 Then lb_Inactivate = False
        End If

        'Check for any associated TdPt
        lo_CoCommand.CommandText = "SELECT COUNT(Id) FROM aPmt " & _
            "WHERE IdCkAct = " & mi_Id
        ' This is the same two-step count, run against aPmt. It sets lb_InuseTd for the message.
        If CInt(lo_CoCommand.ExecuteScalar) > 0 Then
            lb_Cnt = False
            lb_InuseTd = True

            'Check for any associated active tax payments
            lo_CoCommand.CommandText = "SELECT Count(Id) FROM aPmt " & _
                "WHERE IdCkAct = " & mi_Id & " AND Status = " & _
                CInt(Support.cEnum.Status.Active)
            'The account is in use, set the have active flag to true
            If CInt(lo_CoCommand.ExecuteScalar) > 0 Then lb_Inactivate = False
        End If

        'Check for any associated active payments activity
        lo_CoCommand.CommandText = "SELECT Count(Id) FROM aPa " & _
            "WHERE IdCkAct = " & mi_Id
        ' Rows in aPa set the same lb_InUsePy flag as aPy, so they are reported under the payroll
        ' line of the message.
        If CInt(lo_CoCommand.ExecuteScalar) > 0 Then
            lb_Cnt = False
            lb_InUsePy = True
            'This is an active payment so check to see if that is
            lo_CoCommand.CommandText = "SELECT Count(Id) FROM aPa " & _
                "WHERE IdCkAct = " & mi_Id & " AND Status = " & _
                CInt(Support.cEnum.Status.Active)
            'The accoun is in use, set the haveActivePy flag to true
            If CInt(lo_CoCommand.ExecuteScalar) > 0 Then lb_Inactivate = False
        End If

        ' Any error from the delete or the update is passed on to the caller.
        If lb_Cnt = True Then
            'Physically delete the record
            Try
                lo_CoCommand.CommandText = "DELETE FROM aCkAct " & _
                    "WHERE Id = " & mi_Id
                lo_CoCommand.ExecuteNonQuery()
            Catch ex As Exception
                Throw
            End Try

        Else
            'The record could not be deleted so inactivate it
            'if that is possible
            If lb_Inactivate = True Then
                ' Only the Status column is updated, to Inactive. The row and all rows that
                ' reference it stay as they are.
                Try
                    lo_CoCommand.CommandText = "UPDATE aCkAct SET " & _
                       "Status = " & CInt(Support.cEnum.Status.Inactive) & _
                       " WHERE Id = " & mi_Id
                    lo_CoCommand.ExecuteNonQuery()
                Catch ex As Exception
                    Throw
                End Try
            Else
                'This transaction code table item could not
                'be inactivated so state why
                lsSQL = ms_Title & " cannot be deleted because:" & _
                    vbCrLf & vbCrLf
                ' lsSQL holds the message text here, not SQL. One line is added for each flag that
                ' was set, so several reasons can appear together.
                If lb_InUseEm = True Then lsSQL = lsSQL & _
                    vbTab & "It is associated with at least one " & _
                    "employee" & vbCrLf
                If lb_InUsePy = True Then lsSQL = lsSQL & _
                    vbTab & "It was used in at least one active " & _
                    "payroll record" & vbCrLf
                If lb_InUseDd = True Then lsSQL = lsSQL & _
                    vbTab & "It is associated with at least one " & _
                    "tax deposit or deduction payment type" & vbCrLf
                If lb_InuseTd = True Then lsSQL = lsSQL & _
                    vbTab & "It was used in at least one active " & _
                    "tax or deduction payment record" & vbCrLf
                lsSQL = lsSQL & vbCrLf & "Before this checking account can be deleted you must remove it from the " & _
                    "setup of all employees, Form 1099 recipients, tax deposit types, and deduction " & _
                    "payment types.  In addition and you must delete all payroll or payment records " & _
                    "that were paid from this account."
                ' The message is modal, so Delete does not return until the user closes it. The
                ' caller cannot tell this outcome apart from a successful delete.
                MessageBox.Show(lsSQL, "Unable to Delete Checking Account", MessageBoxButtons.OK, _
                    MessageBoxIcon.Exclamation)
            End If
        End If

    End Sub

#End Region

#Region " Class Shared Procedures "

    ''' <summary>
    ''' Looks up a title by Id with a single scalar query and does not load the whole row. A null
    ''' Title in the row makes the conversion throw.
    ''' </summary>
    Public Shared Function GetTitle(ByVal ao_CoConn As OleDbConnection, _
                ByVal ai_Id As Integer) As String
        ' *  Procedure:
        ' *      GetTitle
        ' *  Parameters:
        ' *      Name        Type            I / O       Description
        ' *      ao_CoConn   OleDbConnection I           Database CoConnection object
        ' *      ai_Id       Integer         I           Id Number of the checking account
        ' *                                              The title is sought for.
        ' *  Return Value:
        ' *      String          The checking account title is returned as a string or
        ' *                      an empty string if that title cannot be found
        ' *  Description:
        ' *      This procedure will find the name of a checking account by "Id" number
        ' *  Assumptions:
        ' *  Effects:

        Dim lo_CoCmd As New OleDbCommand                'Summary Command

        lo_CoCmd.Connection = ao_CoConn
        lo_CoCmd.CommandText = "SELECT Title FROM aCkAct " & _
             "WHERE Id = " & ai_Id
        Return CStr(lo_CoCmd.ExecuteScalar)

    End Function

    ''' <summary>
    ''' When no row has this SId, ExecuteScalar returns Nothing and CInt turns that into 0. If
    ''' several rows share the SId, the Id of whichever row the database returns first is used.
    ''' </summary>
    Public Shared Function GetId(ByVal ao_CoConn As OleDbConnection, _
                ByVal ai_SId As Integer) As Integer
        ' *  Procedure:
        ' *      GetId
        ' *  Parameters:
        ' *      Name        Type            I / O       Description
        ' *      ao_CoConn   OleDbConnection I           Database CoConnection object
        ' *      ai_SId      Integer         I           SId number of the checking account
        ' *                                              whose "Id" is sought.
        ' *  Return Value:
        ' *      Integer     The "Id" number of the chekcing account is returned
        ' *  Description:
        ' *      This procedure will find the "Id" number of a checking account given
        ' *      an "SId" number as a paramter
        ' *  Assumptions:
        ' *  Effects:

        Dim lo_CoCmd As New OleDbCommand                'Summary Command

        lo_CoCmd.Connection = ao_CoConn
        lo_CoCmd.CommandText = "SELECT Id FROM aCkAct " & _
             "WHERE SId = " & ai_SId
        Return CInt(lo_CoCmd.ExecuteScalar)

    End Function

#End Region

#Region " Class Properties "

    ''' <summary>
    ''' Save treats an Id of 0 as a new record and any other value as an existing row. Setting this
    ''' on an unsaved object makes Save look for that row, and it throws if the row is missing.
    ''' </summary>
    Public Property Id() As Integer
        ' *  Procedure:
        ' *      Id
        ' *  Parameters:
        ' *      The "Id" of this item
        ' *  Description:
        ' *      Holds the unique "Id" number of this activity record in the table
        Get
            Id = mi_Id
        End Get
        Set(ByVal Value As Integer)
            'No acions, the Id property value is set and no other values in the
            'data object are effected
            mi_Id = Value
        End Set
    End Property

    ''' <summary>
    ''' Delete writes Inactive straight to the database without updating this field. After Delete,
    ''' this property still shows the old status unless the caller reloads or sets it.
    ''' </summary>
    Public Property Status() As Support.cEnum.Status
        ' *  Procedure:
        ' *      Status
        ' *  Parameters:
        ' *      Name        Type            I / O       Description
        ' *      Status      Status          I / O       If setting, the value of the status
        ' *                                                          to be set.  If addressing,
        ' *                                                          the value of status to be
        ' *                                                          returned to the caller.
        ' *  Description:
        ' *      This gets or sets the value of the status object
        Get
            Status = me_Status
        End Get
        Set(ByVal Value As Support.cEnum.Status)
            me_Status = Value
        End Set
    End Property

    Public Property SId() As Integer
        ' *  Procedure:
        ' *      SId
        ' *  Parameters:
        ' *      The SId of this office
        ' *  Description:
        ' *      This gets or sets the company standard title
        Get
            SId = mi_SId
        End Get
        Set(ByVal Value As Integer)
            mi_SId = Value
        End Set
    End Property

    Public Property RecordType() As Support.cEnum.RecordType
        ' *  Procedure:
        ' *      RecordType
        ' *  Parameters:
        ' *      Name        Type            I / O       Description
        ' *      RecordType  RecordType      I / O       If setting, the record type. If getting
        ' *                                              the record type to be returned.
        ' *  Description:
        ' *      This gets or sets the value of the record type
        ' *  Assumptions:
        ' *  Effects:
        Get
            RecordType = me_RecordType
        End Get
        Set(ByVal Value As Support.cEnum.RecordType)
            me_RecordType = Value
        End Set

    End Property

    Public Property ListPosition() As Integer
        ' *  Procedure:
        ' *      ListPosition
        ' *  Parameters:
        ' *      Name        Type            I / O       Description
        ' *      ListPosition    Integer     I / O       If setting, the value of the list
        ' *                                              position to be set.  If addressing,
        ' *                                              the value of position to be returned
        ' *                                              to the caller.
        ' *  Description:
        ' *      This gets or sets the value of the list position
        Get
            ListPosition = mi_ListPosition
        End Get
        Set(ByVal Value As Integer)
            mi_ListPosition = Value
        End Set
    End Property

    Public Property Title() As String
        ' *  Procedure:
        ' *      Title
        ' *  Parameters:
        ' *      The title of this source
        ' *  Description:
        ' *      This gets or sets the company standard title
        Get
            Title = ms_Title
        End Get
        Set(ByVal Value As String)
            ms_Title = Value
        End Set
    End Property

    Public Property BankACH() As String
        ' *  Procedure:
        ' *      BankACH
        ' *  Parameters:
        ' *      ABA number of the bank for tax depoits
        ' *  Description:
        ' *      This gets or sets the company's ABA number
        Get
            BankACH = ms_BankACH
        End Get
        Set(ByVal Value As String)
            ms_BankACH = Value
        End Set
    End Property

    Public Property Account() As String
        ' *  Procedure:
        ' *      Account
        ' *  Parameters:
        ' *      Account number of this account at the bank for tax depoits
        ' *  Description:
        ' *      This gets or sets the company's account number
        Get
            Account = ms_Account
        End Get
        Set(ByVal Value As String)
            ms_Account = Value
        End Set
    End Property

    Public Property IdCkStyle() As Integer
        ' *  Procedure:
        ' *      IdCkStyle
        ' *  Parameters:
        ' *      A pointer to the "Id" number of the source record who's check style
        ' *      will be used with this source.
        ' *  Description:
        ' *  Gets or sets the "Id" number of the source record who's check style
        ' *  will be used with this source.
        Get
            IdCkStyle = mi_IdCkStyle
        End Get
        Set(ByVal Value As Integer)
            mi_IdCkStyle = Value
        End Set
    End Property

    Public Property TransactionCode() As Support.cEnum.DDTransactionCode
        ' *  Procedure:
        ' *      TransactionCode
        ' *  Parameters:
        ' *      Name                Type                    I / O       Description
        ' *      TransactionCode                    I / O       If setting, the value of the
        ' *                                                              transaction code to be set. 
        ' *                                                              If addressing, the value of the
        ' *                                                              transaction code to be returned
        ' *                                                              to the caller.
        ' *  Description:
        ' *      This gets or sets the value of the transaction code type
        Get
            TransactionCode = me_TransactionCode
        End Get
        Set(ByVal Value As Support.cEnum.DDTransactionCode)
            me_TransactionCode = Value
        End Set
    End Property

    Public Property LastCheckNumber() As Integer
        ' *  Procedure:
        ' *      LastCheckNumber
        ' *  Parameters:
        ' *      The Last Check Number of this source used for this account
        ' *  Description:
        ' *      This gets or sets the company standard title
        Get
            LastCheckNumber = mi_LastCheckNumber
        End Get
        Set(ByVal Value As Integer)
            mi_LastCheckNumber = Value
        End Set
    End Property

    ''' <summary>
    ''' The positions are fixed. The new-record constructor switches on 7, 8 and 9, and the string
    ''' is stored exactly as given, with no length check.
    ''' </summary>
    Public Property Options() As String
        ' *  Procedure:
        ' *      Options
        ' *  Parameters:
        ' *      A string made up of "0s" (false and "1s" (true) where each
        ' *      "bit" represents a option switch and is determined by where
        ' *      the switch appears in the string.
        ' *  Description:
        ' *      Gets or sets the Options
        Get
            Options = ms_Options
        End Get
        Set(ByVal Value As String)
            ms_Options = Value
        End Set
    End Property


    Public Property InRegister() As Boolean
        ' *  Procedure:
        ' *      InRegister
        ' *  Parameters:
        ' *      Name        Type            I / O       Description
        ' *      Inregister  Boolean         I / O       If setting, the Inregister.  If addressing,
        ' *                                              the value of the Inregister to be
        ' *                                              returned to the caller.
        ' *  Description:
        ' *      This gets or sets when an entry is to be added via the register to this account
        Get
            InRegister = mb_InRegister
        End Get
        Set(ByVal Value As Boolean)
            mb_InRegister = Value
        End Set
    End Property

    Public Property Balance() As Decimal
        ' *  Procedure:
        ' *      Balance
        ' *  Parameters:
        ' *      Name        Type            I / O       Description
        ' *      Balance     Decimal         I / O       If setting, the Balance.  If addressing,
        ' *                                              the value of the Balance to be
        ' *                                              returned to the caller.
        ' *  Description:
        ' *      This gets or sets when balance of this account
        Get
            Balance = mn_Balance
        End Get
        Set(ByVal Value As Decimal)
            mn_Balance = Value
        End Set
    End Property

    ''' <summary>
    ''' This value is neither loaded nor saved by this class.
    ''' </summary>
    Public Property BalanceCleared() As Decimal
        ' *  Procedure:
        ' *      BalanceCleared
        ' *  Parameters:
        ' *      Name        Type            I / O       Description
        ' *      Balance     Decima          I / O       If setting, the BalanceCleared.  If addressing,
        ' *                                              the value of the BalanceCleared to be
        ' *                                              returned to the caller.
        ' *  Description:
        ' *      This gets or sets when balance of this account
        Get
            BalanceCleared = mn_BalanceCleared
        End Get
        Set(ByVal Value As Decimal)
            mn_BalanceCleared = Value
        End Set
    End Property


    ''' <summary>
    ''' This value is neither loaded nor saved by this class.
    ''' </summary>
    Public Property BalanceEnd() As Decimal
        ' *  Procedure:
        ' *      BalanceEnd
        ' *  Parameters:
        ' *      Name        Type            I / O       Description
        ' *      Balance     Decimal         I / O       If setting, the BalanceEnd.  If addressing,
        ' *                                              the value of the Balance to be
        ' *                                              returned to the caller.
        ' *  Description:
        ' *      This gets or sets when balance of this account
        Get
            BalanceEnd = mn_BalanceEnd
        End Get
        Set(ByVal Value As Decimal)
            mn_BalanceEnd = Value
        End Set
    End Property

    ''' <summary>
    ''' Save reads its printer, font and offset members at save time, so changes made to the object
    ''' returned here are saved along with this account.
    ''' </summary>
    Public Property PrintSetup() As Support.cPrintSetup
        ' *  Procedure:
        ' *      PrintSetup
        ' *  Parameters:
        ' *      Name        Type            I / O       Description
        ' *      PrintSetup  Support.cPrintSetup     I / O       If setting, the print setup for this
        ' *                                                      account.  If addressing,
        ' *                                                      the value of the print setup for
        ' *                                                      this account to be returned to the
        ' *                                                      caller.
        ' *  Description:
        ' *      This gets or sets the print setup of this account
        Get
            PrintSetup = moToPrintS
        End Get
        Set(ByVal Value As Support.cPrintSetup)
            moToPrintS = Value
        End Set
    End Property

    ''' <summary>
    ''' The array is stored and returned without copying. Changes to its bytes after it is set are
    ''' what Save writes, and Nothing is saved as null.
    ''' </summary>
    Public Property Signature() As Byte()
        ' *  Procedure:
        ' *      Signature
        ' *  Parameters:
        ' *      Name            Type            I / O           Description
        ' *      Signature      Bytes[]()         I / O           If setting, the image for the signature.
        ' *                                                      If addressing, the value of the image
        ' *                                                      to be returned to the caller.
        ' *  Description:
        ' *      This gets or sets the source's image
        Get
            Signature = myImage
        End Get
        Set(ByVal Value As Byte())
            myImage = Value
        End Set
    End Property

    Public Property SignatureX() As Integer
        ' *  Procedure:
        ' *      SignatureX
        ' *  Parameters:
        ' *      Name            Type            I / O           Description
        ' *      SignatureX      Integer         I / O           If setting, the SignatureX variable for the image.
        ' *                                                      If addressing, the value of the x
        ' *                                                      coordinate to be returned to the caller.
        ' *  Description:
        ' *      This gets or sets the location of the upper left corner of the signature image

        Get
            SignatureX = mi_SignatureX
        End Get
        Set(ByVal Value As Integer)
            mi_SignatureX = Value
        End Set

    End Property

    Public Property SignatureY() As Integer
        ' *  Procedure:
        ' *      SignatureY
        ' *  Parameters:
        ' *      Name            Type            I / O           Description
        ' *      SignatureY      Integer         I / O           If setting, the SignaturY variable for the image.
        ' *                                                      If addressing, the value of the y
        ' *                                                      coordinate to be returned to the caller.
        ' *  Description:
        ' *      This gets or sets the location of the upper left corner of the signature image

        Get
            SignatureY = mi_SignatureY
        End Get
        Set(ByVal Value As Integer)
            mi_SignatureY = Value
        End Set

    End Property

    ''' <summary>
    ''' Stored as a whole number. New accounts use 100, and Save writes the value as it stands.
    ''' </summary>
    Public Property SignatureZoom() As Integer
        ' *  Procedure:
        ' *      SignatureZoom
        ' *  Parameters:
        ' *      Name            Type            I / O           Description
        ' *      SignaturZoom    Integer         I / O           If setting, the SignatureZoom variable for the image.
        ' *                                                      If addressing, the value of the SignatureZoom
        ' *                                                      coordinate to be returned to the caller.
        ' *  Description:
        ' *      This gets or sets the zoom factor for the signature image
        Get
            SignatureZoom = mi_SignatureZoom
        End Get
        Set(ByVal Value As Integer)
            mi_SignatureZoom = Value
        End Set
    End Property

    Public Property MICRBankName() As String
        ' *  Procedure:
        ' *      MICRBankName
        ' *  Parameters:
        ' *      The compnay name of the bank for this "MICR" account
        ' *  Description:
        ' *      This gets or sets the company's bank name
        Get
            MICRBankName = ms_MICRBankName
        End Get
        Set(ByVal Value As String)
            ms_MICRBankName = Value
        End Set
    End Property

    Public Property MICRBankAddress() As Support.cAddress
        ' *  Procedure:
        ' *      MICRBankAddress
        ' *  Parameters:
        ' *      The mailing address of the bank whose checks will be printed
        ' *      on the "MICR" checks printed from this account.
        ' *  Description:
        ' *      This gets or sets the company's mailing address
        Get
            MICRBankAddress = moMICRBankAddress
        End Get
        Set(ByVal Value As Support.cAddress)
            moMICRBankAddress = Value
        End Set
    End Property

    Public Property MICRABAFraction() As String
        ' *  Procedure:
        ' *      MICRABAFraction
        ' *  Parameters:
        ' *      The ABA fraction of the bank whose checks will be printed
        ' *      on the "MICR" checks printed from this account.
        ' *  Description:
        ' *      This gets or sets the bank's ABA fraction
        Get
            MICRABAFraction = ms_MICRABAFraction
        End Get
        Set(ByVal Value As String)
            ms_MICRABAFraction = Value
        End Set
    End Property

    Public Property MICRSignatureLines() As Integer
        ' *  Procedure:
        ' *      MICRSignatureLines
        ' *  Parameters:
        ' *      Lines required by the bank of the "MICR" check to specify
        ' *      who can sign the check
        ' *  Description:
        ' *      This gets or sets the number of signature lines
        Get
            MICRSignatureLines = mi_MICRSignatureLines
        End Get
        Set(ByVal Value As Integer)
            mi_MICRSignatureLines = Value
        End Set
    End Property

    Public Property MICROnUsCheckNo() As Boolean
        ' *  Procedure:
        ' *      MICROnUsCheckNo
        ' *  Parameters:
        ' *      Name        Type            I / O       Description
        ' *      MICROnUsCheckNo     Boolean     I / O       If setting, the value of the MICROnUsCheckNo.
        ' *                                                  If addressing, the value of the
        ' *                                                  MICROnUsCheckNo to be returned to the
        ' *                                                  caller.
        ' *  Description:
        ' *      This gets or sets the indicator telling if the check number is printed from the
        ' *      MICR printer.

        Get
            MICROnUsCheckNo = mb_MICROnUsCheckNo
        End Get
        Set(ByVal Value As Boolean)
            mb_MICROnUsCheckNo = Value
        End Set

    End Property

    Public Property MICROnUsCheckNoOption() As Short
        ' *  Procedure:
        ' *      MICROnUsCheckNoOption
        ' *  Parameters:
        ' *      Name        Type            I / O               Description
        ' *      MoCkNo      SH                 I / O       If setting, the value of the MICROnUsCheckNoOption.
        ' *                                                  If addressing, the value of the
        ' *                                                  MICROnUsCheckNoOption to be returned to the
        ' *                                                  caller.
        ' *  Description:
        ' *      This gets or selectss the number of digits the "MICR" printer will print before going to
        ' *      "OCR" font"
        Get
            MICROnUsCheckNoOption = mi16_MICROnUsCheckNoOption
        End Get
        Set(ByVal Value As Short)
            mi16_MICROnUsCheckNoOption = Value
        End Set

    End Property

    Public Property MICROnUsPosition() As Short
        ' *  Procedure:
        ' *      MICROnUsPosition
        ' *  Parameters:
        ' *      Name        Type            I / O               Description
        ' *      MoCkNo      SH                 I / O       If setting, the value of the MICROnUsPosition.
        ' *                                                  If addressing, the value of the
        ' *                                                  MICROnUsPosition to be returned to the
        ' *                                                  caller.
        ' *  Description:
        ' *      This gets or selectss the position the "MICR" printer will print before going to
        ' *      "OCR" font"
        Get
            MICROnUsPosition = mi16_MICROnUsPosition
        End Get
        Set(ByVal Value As Short)
            mi16_MICROnUsPosition = Value
        End Set

    End Property

    ''' <summary>
    ''' The Font object is kept and returned as is, not copied. Save reads Name, Size and Style from
    ''' it, so it must not be Nothing or disposed when Save runs.
    ''' </summary>
    Public Property CoNmFont() As System.Drawing.Font
        ' *  Procedure:
        ' *      CoNmFont
        ' *  Parameters:
        ' *      Name        Type                        I / O       Description
        ' *      CoNmFont    System.Drawing.Font         I / O       If addressing, the last print font used
        ' *                                                              to address the source's company name.
        ' *                                                              Otherwise, the font that will be used
        ' *                                                              to self the source's company name.
        ' *  Description:
        ' *      This gets or sets the companyname font
        Get
            CoNmFont = moCoNmFont
        End Get
        Set(ByVal Value As System.Drawing.Font)
            moCoNmFont = Value
        End Set

    End Property

    Public Property CoAdFont() As System.Drawing.Font
        ' *  Procedure:
        ' *      CoAdFont
        ' *  Parameters:
        ' *      Name        Type                        I / O       Description
        ' *      CoAdFont    System.Drawing.Font         I / O       If this is a "GET" operation, then
        ' *                                                              the value returned will be the last
        ' *                                                              value set for the font
        ' *                                                              used to print the corporate address
        ' *                                                              at the top of checks.  If it is a
        ' *                                                              "SET" operation then the value set
        ' *                                                              will be used as the font to be printed
        ' *                                                              as the
        ' *  Description:
        ' *      This gets or sets the company address font
        Get
            CoAdFont = moCoAdFont
        End Get
        Set(ByVal Value As System.Drawing.Font)
            moCoAdFont = Value
        End Set
    End Property

    Public Property BkAdFont() As System.Drawing.Font
        ' *  Procedure:
        ' *      BkAdFont
        ' *  Parameters:
        ' *      Name        Type                        I / O       Description
        ' *      BkAdFont    System.Drawing.Font         I / O       If this is a "GET" operation, then
        ' *                                                              the value returned will be the last
        ' *                                                              value set for the font
        ' *                                                              used to print the bank's address
        ' *                                                              at the top of checks.  If it is a
        ' *                                                              "SET" operation then the value set
        ' *                                                              will be used as the font to be printed
        ' *                                                              as the
        ' *  Description:
        ' *      This gets or sets the bank address font
        Get
            BkAdFont = moBkAdFont
        End Get
        Set(ByVal Value As System.Drawing.Font)
            moBkAdFont = Value
        End Set
    End Property

    Public Property LblsFont() As System.Drawing.Font
        ' *  Procedure:
        ' *      LblsFont
        ' *  Parameters:
        ' *      Name            Type                I / O           Description
        ' *      LblsFont        System.Drawing.Font         I / O           If this is a "GET" operation, then
        ' *                                                              the value returned will be the last
        ' *                                                              value set for the font
        ' *                                                              used to print the labels for data
        ' *                                                              fields at the top of checks.  If it
        ' *                                                              is a "SET" operation then the value set
        ' *                                                              will be used as the font to be printed
        ' *                                                              as the
        ' *  Description:
        ' *      This gets or sets the suprimposed label font
        Get
            LblsFont = moLblsFont
        End Get
        Set(ByVal Value As System.Drawing.Font)
            moLblsFont = Value
        End Set
    End Property

    ''' <summary>
    ''' The value is stored as an integer code. Null in the row reads back as 15, the same as for a
    ''' new account.
    ''' </summary>
    Public Property PaperSourceKind() As Integer
        ' *  Procedure:
        ' *      PaperSourceKind
        ' *  Parameters:
        ' *      None
        ' *  Description:
        ' *      This property describes the paper source
        ' *      tray on the priner to be used when printing checks on this account
        Get
            PaperSourceKind = mi_PaperSourceKind
        End Get
        Set(ByVal Value As Integer)
            mi_PaperSourceKind = Value
        End Set
    End Property

    Public Property PaperSourceName() As String
        ' *  Procedure:
        ' *      PaperSourceName
        ' *  Parameters:
        ' *      None
        ' *  Description:
        ' *      This property holds the name of the paper source
        ' *      tray on the priner to be used when printing checks on this account
        Get
            PaperSourceName = ms_PaperSourceName
        End Get
        Set(ByVal Value As String)
            ms_PaperSourceName = Value
        End Set
    End Property

#End Region

End Class
