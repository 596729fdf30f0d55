' Lets the user pick an EFTPS registration, shows which companies are included under it, and
' writes a batch file with one fixed-layout record per eligible tax payment. The export opens each
' included company in turn, reads its new payments, validates and writes each record, and marks
' written payments as paid. Afterwards it reopens the company that was open before. The selected
' registration Id in iRegistration is shared state: the load routines and the combo box set it,
' and LoadCompanies and the export read it. LoadCompanies also fills the registration ID and
' master PIN that begin every record. File and program paths persist in program settings between
' sessions.
Imports Reports

Namespace RenbeTix
Public Class frmPmtEFTPSBatchProcess

    ''' <summary>
    ''' Read by LoadCompanies from the selected registration row. It begins every record, and the
    ''' export logs an error for each payment unless its length is exactly nine.
    ''' </summary>
    Private sRegistrationID As String
    ''' <summary>
    ''' Read by LoadCompanies together with sRegistrationID; it follows that ID in every record.
    ''' </summary>
    Private sMasterPin As String

    ''' <summary>
    ''' Payment object handed in by the caller, or Nothing. When the export writes a payment with
    ''' the same Id, the same EFTPS fields are set on this object so the caller's copy matches the
    ''' saved row.
    ''' </summary>
    Private oOptionalExportProcess As TaxDeposit

    ''' <summary>
    ''' Id of the registration selected in cboRegistration. LoadRegistrations, the combo's change
    ''' event and btnCompany_Click set it. LoadCompanies and btnFile_Click use it to filter
    ''' companies; it stays 0 until a registration is selected.
    ''' </summary>
    Private iRegistration As Integer

    ''' <summary>
    ''' Open only while btnFile_Click runs; that method's Finally closes it.
    ''' </summary>
    Private swBatchFile As System.IO.StreamWriter

    ''' <summary>
    ''' Without a payment argument, no caller object is kept in sync during the export.
    ''' </summary>
    Friend Sub New()
        MyBase.New()
        InitializeComponent()
        oOptionalExportProcess = Nothing
    End Sub

    ''' <summary>
    ''' The given payment is updated in memory if the export writes a record for it.
    ''' </summary>
    Friend Sub New(ByVal oPmt As TaxDeposit)
        MyBase.New()
        InitializeComponent()
        oOptionalExportProcess = oPmt
    End Sub

    ''' <summary>
    ''' Activated fires each time the form regains focus, including after the registration list,
    ''' company dialog, log or journal it opens. Registrations, companies and saved paths are
    ''' therefore reloaded to pick up changes made elsewhere.
    ''' </summary>
    Private Sub frmPmtEFTPSBatchProcess_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        LoadRegistrations()
        LoadEFTPSBatchScreen()
    End Sub

    ''' <summary>
    ''' Both paths are saved on every close, even if unchanged, and then the top entry of the
    ''' session form stack is popped.
    ''' </summary>
    Private Sub frmPmtEFTPSBatchProcess_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        AppState.Program.SaveSetting("EFTPSBatch", "EFTPS Batch Exe", Me.txtProgram.Text)
        AppState.Program.SaveSetting("EFTPSBatch", "EFTPS Batch File", Me.txtFile.Text)

        AppState.Session.FormStack.Pop()
    End Sub

    ''' <summary>
    ''' Fills the registration combo and preselects the registration stored on the current company,
    ''' or the first one if there is no match. It enables the company and file buttons only when
    ''' registrations exist, then refreshes the company summary.
    ''' </summary>
    Private Sub LoadRegistrations()
        Dim cm As New OleDb.OleDbCommand

        Dim OpenCoCo_Id As Int32

        Try
            Dim dr As OleDb.OleDbDataReader

            ' Uses the session's Pg connection, which LoadCompanies also opens. The connection
            ' must therefore be closed before anything that can call LoadCompanies.
            cm.Connection = AppState.Session.Pg.Connection
            cm.Connection.Open()

            cm.CommandText = "SELECT * FROM aEFTPSRegistration ORDER BY ListPosition"
            dr = cm.ExecuteReader

            Dim lItem As cListItem

            Me.cboRegistration.Items.Clear()
            Me.cboRegistration.DisplayMember = "Display"

            Do While dr.Read()
                ' Each row becomes an item displaying Title and carrying Id; later lookups and the
                ' Id comparisons below use that Id.
                lItem = New cListItem(CStr(dr.Item("Title")), CInt(dr.Item("Id")))
                Me.cboRegistration.Items.Add(lItem)
            Loop

            dr.Close()

            ' The same command is reused. OleDb binds the single ? placeholder by position, so the
            ' parameter name has no effect.
            cm.CommandText = "SELECT EFTPSIdRegistration FROM aCompany WHERE Id = ?"
            cm.Parameters.AddWithValue("@Id", AppState.Company.Id)

            ' The current company's stored registration Id. A value of zero or one that matches no
            ' list item falls back to the first entry below.
            OpenCoCo_Id = CInt(cm.ExecuteScalar)

            ' Closed before SelectedIndex is set, because SelectedIndexChanged calls
            ' LoadCompanies, which opens the same connection.
            cm.Connection.Close()

            Dim bFound As Boolean
            Dim iLoop As Integer

            bFound = False

            If Me.cboRegistration.Items.Count > 0 Then
                For iLoop = 0 To (Me.cboRegistration.Items.Count - 1)
                    If CType(Me.cboRegistration.Items.Item(iLoop), cListItem).Id = OpenCoCo_Id Then
                        ' Changing SelectedIndex raises SelectedIndexChanged, which sets
                        ' iRegistration and runs LoadCompanies. LoadCompanies can therefore run
                        ' here as well as at the end of this method.
                        Me.cboRegistration.SelectedIndex = iLoop
                        bFound = True
                        Exit For
                    End If
                Next

                If Not bFound Then
                    ' With no match the first registration is used, so a selection always exists
                    ' whenever the list is non-empty.
                    Me.cboRegistration.SelectedIndex = 0
                End If

                Me.btnCompany.Enabled = True
                Me.btnFile.Enabled = True

                ' Set explicitly because no change event fires when the chosen index equals the
                ' current one.
                iRegistration = CType(Me.cboRegistration.SelectedItem, cListItem).Id
            Else
                ' With no registrations, iRegistration keeps its previous value, and the export
                ' and company buttons stay unusable.
                Me.btnCompany.Enabled = False
                Me.btnFile.Enabled = False
            End If

        Catch
            'dummy catch to leave sub
        Finally
            ' Reached after success or after the empty Catch; it closes the connection if an error
            ' left it open.
            If cm.Connection.State = ConnectionState.Open Then
                cm.Connection.Close()
            End If
        End Try

        ' Runs even when the Try block failed, so the company summary is always refreshed.
        ' LoadCompanies opens the connection itself.
        LoadCompanies()
    End Sub

    ''' <summary>
    ''' Counts the companies included under iRegistration, shows a summary and enables the export
    ''' button only when at least one exists. It then loads that registration's ID and master PIN
    ''' into the fields. It has no error handling, so a failure to open the connection reaches the
    ''' caller.
    ''' </summary>
    Private Sub LoadCompanies()

        Dim cm As OleDb.OleDbCommand
        Dim dr As OleDb.OleDbDataReader

        Dim sCompany As String = ""
        Dim iCompanyCount As Integer = 0

        ' Open DB

        AppState.Session.Pg.Connection.Open()

        ' Obtain Company Count

        cm = New OleDb.OleDbCommand

        cm.Connection = AppState.Session.Pg.Connection

        ' Any non-zero EFTPSInclude counts as included. This is the same filter the export uses to
        ' build its company list.
        cm.CommandText = "SELECT Name FROM aCompany WHERE EFTPSInclude <> 0 AND EFTPSIdRegistration = ?"
        cm.Parameters.AddWithValue("@EFTPSIdRegistration", iRegistration)

        dr = cm.ExecuteReader()

        ' Only the last name read is kept; it is shown only when exactly one company matches.
        Do While dr.Read()
            sCompany = CStr(dr.Item("Name"))

            iCompanyCount += 1
        Loop

        dr.Close()

        ' For example, 0 companies show "None Selected" and disable export, 1 shows that company's
        ' name, and 3 show "Multiple Companies - 3 Selected".
        Select Case iCompanyCount
            Case Is = 0
                txtCompany.Text = "None Selected"
                btnFile.Enabled = False
            Case Is = 1
                txtCompany.Text = sCompany
                btnFile.Enabled = True
            Case Else
                txtCompany.Text = "Multiple Companies - " & CStr(iCompanyCount) & " Selected"
                btnFile.Enabled = True
        End Select

        ' Get RegistrationId and MasterPin from aEFTPSRegistration

        cm = New OleDb.OleDbCommand

        cm.Connection = AppState.Session.Pg.Connection

        ' A new command is used so the first query's parameter is not bound to this placeholder as
        ' well.
        cm.CommandText = "SELECT RegistrationID, MasterPIN FROM aEFTPSRegistration WHERE Id  = ?"
        cm.Parameters.AddWithValue("@Id", iRegistration)

        dr = cm.ExecuteReader()

        ' If no row matches, sRegistrationID and sMasterPin keep the values from the previously
        ' loaded registration, or Nothing if none was ever loaded.
        Do While dr.Read()
            sRegistrationID = CStr(dr.Item("RegistrationID"))
            sMasterPin = CStr(dr.Item("MasterPIN"))
        Loop

        dr.Close()

        If cm.Connection.State = ConnectionState.Open Then
            cm.Connection.Close()
        End If

    End Sub

    ''' <summary>
    ''' Builds the batch file. It confirms overwrite and opens the writer, then collects included
    ''' company Ids. For each company that opens successfully it reads Active payments still New for
    ''' batch, builds one record per payment, validates it, and writes and marks it paid or logs why
    ''' it was skipped. Finally it restores the original company, writes totals and finishes the
    ''' log.
    ''' </summary>
    Private Sub btnFile_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFile.Click

        ' Trimmed path used in the log and in the I/O error message; the file itself is opened
        ' from the text box again below.
        Dim sFile As String = Me.txtFile.Text.Trim()
        Dim fiExportFile As System.IO.FileInfo = Nothing

        Dim cm As New OleDb.OleDbCommand
        Dim dr As OleDb.OleDbDataReader

        Dim sControl As String = ""
        Dim sIdentificationNumber As String = ""
        Dim sTaxPeriod As String = ""
        Dim sSettlementDate As String = ""

        Dim sTotalTaxAmount_Line_1 As String = ""
        Dim sTotalTaxAmount_Line_2 As String = ""
        Dim sTotalTaxAmount_Line_3 As String = ""

        Dim iBatchFileSequence As Integer = 0
        Dim iTotalBatchFiles As Integer = 0

        Dim iTotalPayments As Integer = 0
        Dim iTotalProcessed As Integer = 0
        Dim iTotalErrors As Integer = 0
        Dim iTotalSkipped As Integer = 0

        Dim dTotalPayment As Decimal = 0

        Dim sCompanyEIN As String = ""
        Dim sCompanyPIN As String = ""

        ' Log writer seeded with the company summary text and today's date. Lines accumulate
        ' through AddItem until Finish on the success path.
        Dim oWrite As New EftpsBatchLog(Me.txtCompany.Text, Now.ToShortDateString)
        Dim bError As Boolean = False

        Cursor.Current = Cursors.WaitCursor

        ' Remains Nothing until the first company row is read.
        Dim aiCo_Ids() As Integer = Nothing

        Dim iEnviroCompanyId As Integer = 0
        Dim bCompanySwitched As Boolean = False

        Try
            ' *****************************************************************************
            ' * Make sure file can be created                                             *
            ' *****************************************************************************

            fiExportFile = New System.IO.FileInfo(Me.txtFile.Text.Trim())

            ' Declining the overwrite returns before the writer exists. The Finally still runs,
            ' but bCompanySwitched is still False, so no company is reopened.
            If fiExportFile.Exists Then
                Dim result As DialogResult

                result = MessageBox.Show("File " & fiExportFile.FullName & vbCrLf & _
                    "Already exists. Do you want to overwrite it?", "Export File Exists", _
                    MessageBoxButtons.YesNo, MessageBoxIcon.Question)

                If result = DialogResult.No Then
                    Return
                End If
            End If

            ' Creates or truncates the file. Missing directories and other I/O failures here go to
            ' the specific Catch blocks below.
            Me.swBatchFile = New System.IO.StreamWriter(fiExportFile.FullName)

            ' *****************************************************************************
            ' * Build Company ID Array to be processed                                    *
            ' *****************************************************************************

            cm = New OleDb.OleDbCommand

            ' Company Ids come through the Program connection with the same filter as
            ' LoadCompanies, in ListPosition order, which sets the order of companies in the file.
            AppState.Program.Connection.Open()

            cm.Connection = AppState.Program.Connection

            cm.CommandText = "SELECT Id FROM aCompany " & _
                             "WHERE EFTPSInclude <> 0 AND EFTPSIdRegistration = ?" & _
                             " ORDER BY ListPosition"
            cm.Parameters.AddWithValue("@EFTPSIdRegistration", iRegistration)

            dr = cm.ExecuteReader()

            Dim iArraySize As Integer = -1

            Do While dr.Read()
                iArraySize += 1

                ' The array grows by one element per row; three rows give indices 0 through 2.
                ReDim Preserve aiCo_Ids(iArraySize)

                aiCo_Ids(iArraySize) = CInt(dr.Item("Id"))
            Loop

            dr.Close()
            ' Cleared because cm is reused for the payment query, which has no placeholders.
            cm.Parameters.Clear()

            AppState.Program.Connection.Close()

            ' *****************************************************************************
            ' * Start writing to log file                                                 *
            ' *****************************************************************************

            oWrite.AddItem("File Specification: " & sFile)

            ' Remembers the company open before the loop. The flag tells the Finally block to
            ' reopen it if an exception interrupts the loop.
            iEnviroCompanyId = AppState.Company.Id
            bCompanySwitched = True

            For iIndexId As Integer = 0 To aiCo_Ids.GetUpperBound(0)
                ' A company's payment total is logged at the start of the next company, once any
                ' sequence has been assigned. The last company's total is logged after the loop.
                If iBatchFileSequence > 0 Then
                    If iTotalPayments > 0 Then
                        oWrite.AddItem("  Total Payments for this Company: " & iTotalPayments)
                    End If

                    iTotalPayments = 0
                End If

                Dim oReturn As Support.cEnum.OpenCoResults

                ' Switches AppState.Company to this Id. Only Success or SuccessWithBackup lead to
                ' processing; any other result skips the company without a log entry.
                oReturn = clsCMain.OpenCompany(Support.cEnum.OpenCoCaller.EFTPSBatch, aiCo_Ids(iIndexId), "")

                If ((oReturn = Support.cEnum.OpenCoResults.SuccessWithBackup) Or _
                    (oReturn = Support.cEnum.OpenCoResults.Success)) Then

                    ' *************************************************************************
                    ' * Export company to file                                                *
                    ' *************************************************************************

                    cm.Connection = AppState.Company.Connection

                    ' cm was pointed at the newly opened company's connection just above, so
                    ' payments are read from that company's data.
                    oWrite.AddItem("")
                    oWrite.AddItem(AppState.Company.Name & vbCrLf)

                    ' *************************************************************************
                    ' * Get next anchor                                                       *
                    ' *************************************************************************

                    cm.CommandText = "SELECT Id FROM aPmt WHERE Status = " & Support.cEnum.Status.Active & _
                                        " AND EFTPSBatchStatus = " & Support.cEnum.Status.New & _
                                        " ORDER BY Id"

                    ' Status values are concatenated into the SQL as numbers. Only active payments
                    ' not yet batched are read, in Id order.
                    dr = cm.ExecuteReader()

                    If Not (dr.HasRows) Then
                        oWrite.AddItem(" There were no payments ready to process for this company." & vbCrLf)
                    End If

                    Do While dr.Read()
                        ' Counts every payment read for this company; failed payments are
                        ' subtracted again below.
                        iTotalPayments += 1

                        ' The daily sequence is read from settings for every payment. It resets to
                        ' 0 when the stored date is not today, then is incremented and saved. Each
                        ' record therefore gets its own number, continuing across runs on the same
                        ' day. For example, a stored 5 dated yesterday becomes 1, while a stored 5
                        ' dated today becomes 6.
                        iBatchFileSequence = CInt(AppState.Program.GetSetting("EFTPSBatch", "EFTPS Batch File Sequence", "0"))
                        Dim dDate As Date = CDate(AppState.Program.GetSetting("EFTPSBatch", "EFTPS Batch File Date", CStr(Today)))

                        If Not dDate = Today Then
                            iBatchFileSequence = 0
                            AppState.Program.SaveSetting("EFTPSBatch", "EFTPS Batch File Date", CStr(Today))
                        End If

                        iBatchFileSequence += 1
                        AppState.Program.SaveSetting("EFTPSBatch", "EFTPS Batch File Sequence", CStr(iBatchFileSequence))
                        AppState.Program.SaveSetting("EFTPSBatch", "EFTPS Batch File Date", CStr(Today))

                        ' Counts payments across all companies in this run; it becomes the
                        ' four-digit item number in the record.
                        iTotalProcessed += 1

                        ' Loads the payment by Id; the With block fills the record fields from it.
                        Dim oPayment As New TaxDeposit(CInt(dr.Item("Id")), True)

                        With oPayment
                            ' Variable Initialization

                            dTotalPayment = .PaymentAmount

                            sTotalTaxAmount_Line_1 = ""
                            sTotalTaxAmount_Line_2 = ""
                            sTotalTaxAmount_Line_3 = ""

                            ' Hyphens are stripped from the EIN. An empty EIN still builds a
                            ' record but is flagged as an error below.
                            sCompanyEIN = AppState.Company.GetSetting("Federal", "EIN", "").Replace("-", "")
                            sCompanyPIN = AppState.Company.GetSetting("EFTPS Batch", "Taxpayer PIN", "")
                            ' Settlement date in yyyyMMdd form, taken from the payment date.
                            sSettlementDate = CStr(Format(.DateOfPayment, "yyyyMMdd"))

                            ' *************************************************************
                            ' * Check for filer payments without 940/941 in search of firm**
                            ' *************************************************************

                            ' Initialize Boolean flags for Firm Totals indicator(s)

                            Dim bHasFirmTotalsFba As Boolean = False

                            ' Go through the array to determine if firm total indicators exist

                            For Each oElement As PaymentLine In .LineAL
                                ' A single non-zero line with the firm totals anchor is enough to
                                ' leave all three line amounts blank.
                                If oElement.Anchor = Support.cEnum.DpoLineAnchor.TaxFirmTotals Then
                                    If Not (oElement.Amount = 0) Then
                                        bHasFirmTotalsFba = True

                                        Exit For
                                    End If
                                End If
                            Next

                            ' Blank amounts pad to all zeros in the FormW2 branch below, so no
                            ' modifier blocks are added for such payments.
                            If bHasFirmTotalsFba Then
                                ' Initialize tax dollar amounts for firm indicator payments

                                sTotalTaxAmount_Line_1 = ""
                                sTotalTaxAmount_Line_2 = ""
                                sTotalTaxAmount_Line_3 = ""
                            Else
                                ' Run through DpoLIneAL and assign initial values to variables

                                For Each oElement As PaymentLine In .LineAL
                                    ' Each anchor fills its own string with two decimals. If an
                                    ' anchor appears twice, the later line's amount wins.
                                    Select Case oElement.Anchor
                                        Case Is = Support.cEnum.DpoLineAnchor.TaxFederal
                                            sTotalTaxAmount_Line_1 = CStr(Format(oElement.Amount, "0.00"))
                                        Case Is = Support.cEnum.DpoLineAnchor.TaxFica
                                            sTotalTaxAmount_Line_2 = CStr(Format(oElement.Amount, "0.00"))
                                        Case Is = Support.cEnum.DpoLineAnchor.TaxWithholding
                                            sTotalTaxAmount_Line_3 = CStr(Format(oElement.Amount, "0.00"))
                                    End Select
                                Next
                            End If

                            ' Determine which form was used to pay

                            Select Case .Anchor
                                ' The identification number and tax period depend on the payment
                                ' anchor and, for FormW2, on the company type setting. For any
                                ' other anchor, both keep the values from the previous payment in
                                ' this run, or empty strings for the first.
                                Case Is = Support.cEnum.DpoAnchor.FormW2
                                    ' The company type comes from the session company's settings
                                    ' and defaults to the other-than-sole-proprietor property
                                    ' value.
                                    Select Case CInt(AppState.Session.Co.GetSetting("Federal", "Company Type", CStr(Support.cEnum.CoProperty.eProp_OtherThanSoleProp)))
                                        Case Is = Support.cEnum.CoType.Individual
                                            'iCompanyType = Form 1040
                                            sIdentificationNumber = "09435"
                                            sTaxPeriod = "200912"
                                        Case Is = Support.cEnum.CoType.Corporation
                                            'iCompanyType = Form 1120
                                            sIdentificationNumber = "94405"
                                            sTaxPeriod = "200912"
                                        Case Else
                                            'iCompanyType = Form 941
                                            sIdentificationNumber = "94105"
                                            ' A QuarterApply outside these four leaves sTaxPeriod
                                            ' as it was before this payment.
                                            Select Case .QuarterApply
                                                Case Is = Calendar.Mar
                                                    sTaxPeriod = "200903"
                                                Case Is = Calendar.Jun
                                                    sTaxPeriod = "200906"
                                                Case Is = Calendar.Sep
                                                    sTaxPeriod = "200909"
                                                Case Is = Calendar.Dec
                                                    sTaxPeriod = "200912"
                                            End Select
                                    End Select
                                Case Is = Support.cEnum.DpoAnchor.Form1096W2
                                    sIdentificationNumber = "09405"
                                    sTaxPeriod = "200912"
                            End Select

                            ' Record layout in order: registration ID, master PIN, today's date,
                            ' 3-digit sequence, 4-digit item number, "P", EIN, taxpayer PIN, "B",
                            ' identification number, tax period, settlement date, 15-digit amount
                            ' in cents, then modifier blocks. For example, sequence 7 gives "007"
                            ' and item 12 gives "0012".
                            sControl = sRegistrationID & sMasterPin & Format(Now, "yyyyMMdd")
                            sControl = sControl & CStr(iBatchFileSequence).PadLeft(3, "0"c)
                            sControl = sControl & CStr(iTotalProcessed).PadLeft(4, "0"c) & "P"

                            ' *************************************************************
                            ' * Build sRecordDetail                                       *
                            ' *************************************************************

                            sControl = sControl & sCompanyEIN & _
                                       sCompanyPIN & "B" & _
                                       sIdentificationNumber
                            ' Every field is concatenated without separators, so the widths of the
                            ' registration ID, PIN and EIN set the positions of everything after
                            ' them.
                            sControl = sControl & sTaxPeriod & _
                                       sSettlementDate

                            ' *************************************************************
                            ' * Format total payment as pennies zero filled 15 characters *
                            ' *************************************************************

                            sControl = sControl & Format(dTotalPayment, "0.00").Replace(".", "").PadLeft(15, "0"c)

                            ' The amount just appended drops the decimal point and zero-fills. For
                            ' example, 1234.5 becomes "1234.50", then "123450", then
                            ' "000000000123450".
                            Dim sEftpsTaxTotals As String = ""

                            ' *************************************************************
                            ' * Append ALL Tax Line Modifier Codes and Amounts            *
                            ' *************************************************************

                            Select Case .Anchor
                                ' Payments with this anchor get no modifier blocks.
                                Case Is = Support.cEnum.DpoAnchor.Form1096W2
                                    ' nothing goes here

                                    sEftpsTaxTotals = sEftpsTaxTotals & ""

                                Case Is = Support.cEnum.DpoAnchor.FormW2
                                    ' The string setting is converted to the enum, then compared
                                    ' against Individual.
                                    Dim iCompanyType As Support.cEnum.CoType = _
                                        AppState.Session.Co.GetSetting("Federal", "Company Type", CStr(Support.cEnum.CoProperty.eProp_OtherThanSoleProp))

                                    If iCompanyType = Support.cEnum.CoType.Individual Then
                                        ' Can't send any information if form 1040 was used

                                        sEftpsTaxTotals = sEftpsTaxTotals & ""
                                    Else
                                        Dim sTax_Line_1 As String
                                        Dim sTax_Line_2 As String
                                        Dim sTax_Line_3 As String

                                        ' Modifier 001 carries the Fica amount (Line_2), 002 the
                                        ' Federal amount (Line_1) and 003 the Withholding amount
                                        ' (Line_3).
                                        sTax_Line_1 = CStr(sTotalTaxAmount_Line_2.Replace(".", "").PadLeft(15, "0"c))
                                        sTax_Line_2 = CStr(sTotalTaxAmount_Line_1.Replace(".", "").PadLeft(15, "0"c))
                                        sTax_Line_3 = CStr(sTotalTaxAmount_Line_3.Replace(".", "").PadLeft(15, "0"c))

                                        Dim sTaxNone As String

                                        ' Blank or zero amounts pad to this value and are left
                                        ' out. For example, "" and "0.00" both become fifteen
                                        ' zeros and are omitted, while "250.00" becomes
                                        ' "001000000000025000".
                                        sTaxNone = "000000000000000"

                                        ' Has line one only

                                        If Not (sTax_Line_1 = sTaxNone) Then
                                            sEftpsTaxTotals = sEftpsTaxTotals & "001" & sTax_Line_1
                                        End If

                                        ' Has line two only

                                        If Not (sTax_Line_2 = sTaxNone) Then
                                            sEftpsTaxTotals = sEftpsTaxTotals & "002" & sTax_Line_2
                                        End If

                                        ' Has line three only

                                        If Not (sTax_Line_3 = sTaxNone) Then
                                            sEftpsTaxTotals = sEftpsTaxTotals & "003" & sTax_Line_3
                                        End If
                                    End If
                            End Select

                            ' *************************************************************
                            ' * Append Tax Modifier Codes and Amounts to sRecordDetail    *
                            ' *************************************************************

                            sControl = sControl & sEftpsTaxTotals

                            ' *************************************************************
                            ' * Add to totals - if everything checks out                  *
                            ' *************************************************************

                            If sCompanyEIN = "" Then
                                ' All three checks run, so every problem with a payment is logged.
                                ' The record is already built but is written only if none fails.
                                oWrite.AddItem("  Error: Company FEIN is invalid.")

                                bError = True
                            End If

                            ' The length must be exactly nine; the check is repeated for each
                            ' payment and logged each time.
                            If Not sRegistrationID.Length = 9 Then
                                oWrite.AddItem("  Error: Batch Filer ID must be exactly nine characters long.")

                                bError = True
                            End If

                            ' Check to make sure there is a 1 day interval between today and date of payment

                            Dim datPayment As Date = CDate(.DateOfPayment)

                            ' With Weekday's default start day, Sunday returns 1 and Saturday 7,
                            ' which match these FirstDayOfWeek values. A payment dated today or on
                            ' either weekend day is rejected.
                            If (Date.Today = datPayment Or Weekday(datPayment) = FirstDayOfWeek.Sunday Or _
                                Weekday(datPayment) = FirstDayOfWeek.Saturday) Then

                                oWrite.AddItem("  Error: Settlement date can not be the current date or fall on a weekend.")

                                bError = True
                            End If

                            If Not bError Then
                                ' After writing, the status becomes Paid so the New-status query
                                ' skips this payment on later runs. Save persists that change and
                                ' the EFTPS fields.
                                swBatchFile.WriteLine(sControl)

                                .EFTPSBatchStatus = Support.cEnum.Status.Paid
                                .EFTPSIsActive = True
                                .EFTPSAmount = .PaymentAmount
                                .EFTPSNumber = "EFTPS"
                                .CheckNumber = -2 ' Meta Data for EFTPS/Credit Cards - No Check

                                .Save()

                                ' Counts records actually written, reported as the file total.
                                iTotalBatchFiles += 1

                                If (Not oOptionalExportProcess Is Nothing) Then
                                    ' Only a payment whose Id matches the caller's object is
                                    ' mirrored onto it; Save is not called on that object here.
                                    If .Id = oOptionalExportProcess.Id Then
                                        oOptionalExportProcess.EFTPSBatchStatus = Support.cEnum.Status.Paid
                                        oOptionalExportProcess.EFTPSIsActive = True
                                        oOptionalExportProcess.EFTPSAmount = oOptionalExportProcess.PaymentAmount
                                        oOptionalExportProcess.EFTPSNumber = "EFTPS"
                                        oOptionalExportProcess.CheckNumber = -2 ' Meta Data for EFTPS/Credit Cards - No Check
                                    End If
                                End If
                            Else
                                ' The payment keeps its New status, so it is picked up again on a
                                ' later run once corrected.
                                oWrite.AddItem("    One or more errors have occured in the processing of this payment!")
                                oWrite.AddItem("    This payment line will NOT be included in the batch file.")
                                oWrite.AddItem("    To process this payment correct the error(s) and process again.")

                                ' Failed payments are taken out of the company total and counted
                                ' as skipped.
                                iTotalPayments -= 1
                                iTotalErrors += 1
                                iTotalSkipped += 1
                            End If

                            ' Reset so the next payment's checks start clean.
                            bError = False
                        End With
                    Loop

                    ' Closed before the next company is opened, because cm is repointed at that
                    ' company's connection.
                    dr.Close()

                End If
            Next

            ' Closed before the success message; the Finally block closes it again, which
            ' StreamWriter allows.
            swBatchFile.Close()

            AppState.Program.SaveSetting("EFTPSBatch", "EFTPS Batch File", Me.txtFile.Text)

            MessageBox.Show("EFTPS Batch Export File Created.", "EFTPS Batch Export", MessageBoxButtons.OK, MessageBoxIcon.Information)

            ' *************************************************************************
            ' * Set Co Back to Enterprise Co ID                                       *
            ' *************************************************************************

            clsCMain.OpenCompany(Support.cEnum.OpenCoCaller.VB6, iEnviroCompanyId, "")
            ' The original company is reopened here, and the flag is cleared so the Finally block
            ' does not reopen it a second time.
            bCompanySwitched = False

            ' *****************************************************************************
            ' * End logfile methods                                                       *
            ' *****************************************************************************

            If iTotalPayments > 0 Then
                ' Logs the last company's total, which the loop only logs when it moves on to
                ' another company.
                oWrite.AddItem("  Total Payments for this Company: " & iTotalPayments)
            End If

            oWrite.AddItem("")
            oWrite.AddItem("Total Payments Skipped: " & iTotalSkipped)
            oWrite.AddItem("Total Payments in File: " & iTotalBatchFiles)

            ' *****************************************************************************
            ' * Make Sure to keep current form active not log                             *
            ' *****************************************************************************

            AppState.Session.FormStack.Push(Me)

            ' Finish runs only on the success path; the error paths leave through Exit Sub without
            ' it.
            oWrite.Finish()

            ' Return still runs the Finally block, which closes the writer again.
            Return

        Catch excIO As System.IO.DirectoryNotFoundException
            ' fiExportFile is assigned before the writer is created, so its directory name is
            ' available for the message.
            MessageBox.Show("Directory '" & fiExportFile.DirectoryName & _
                            "' is invalid or does not exsit.  Verify the path and try again.", _
                            "Directory Not Found", _
                             MessageBoxButtons.OK, MessageBoxIcon.Warning)

            Exit Sub
        Catch excIO As System.IO.IOException
            Dim sMessage As String

            sMessage = "The file could not be opened/created.  This could be because there is no disk " & vbCrLf
            sMessage = sMessage & "in the drive or because the disk is write protected or because there " & vbCrLf
            sMessage = sMessage & "is not enough room on the disk." & vbCrLf
            sMessage = sMessage & "Check the drive and try again." & vbCrLf & vbCrLf
            sMessage = sMessage & "File: " & sFile

            MessageBox.Show(sMessage, "Drive Not Ready", MessageBoxButtons.OK, MessageBoxIcon.Warning)

            ' Lets the form repaint after the dialog before the cursor is set back.
            System.Windows.Forms.Application.DoEvents()

            Cursor.Current = Cursors.Default

            Exit Sub
        Catch ex As Exception
            ' Any other failure, including ones from company switching or payment saves, shows one
            ' generic message.
            MessageBox.Show("An error occurred while trying to write export file.", "Export Error", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        Finally
            ' Runs on every exit, including the early Return and the error paths.
            If Not swBatchFile Is Nothing Then
                swBatchFile.Close()
            End If

            If bCompanySwitched Then
                ' Reopens the original company if an exception left a different one open.
                clsCMain.OpenCompany(Support.cEnum.OpenCoCaller.VB6, iEnviroCompanyId, "")
            End If
        End Try

    End Sub

    ''' <summary>
    ''' Fills the file path from settings, defaulting to EFTPSBatch.txt in the common folder, and
    ''' the program path. The run button is disabled afterwards when no program is saved; this must
    ''' come after the assignment, because TextChanged re-enables the button.
    ''' </summary>
    Private Sub LoadEFTPSBatchScreen()

        If AppState.Program.GetSetting("EFTPSBatch", "EFTPS Batch File", "") = "" Then
            Me.txtFile.Text = AppState.Program.Persisted.JETCommonFolder & "\EFTPSBatch.txt"
        Else
            Me.txtFile.Text = AppState.Program.GetSetting("EFTPSBatch", "EFTPS Batch File", "")
        End If

        Me.txtProgram.Text = AppState.Program.GetSetting("EFTPSBatch", "EFTPS Batch Exe", "")

        If Me.txtProgram.Text = "" Then
            Me.btnRun.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Opens the registration list as a non-modal MDI child and pushes this form onto the session
    ''' form stack.
    ''' </summary>
    Private Sub btnRegistration_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRegistration.Click
        Dim fRegistrationList As New frmMainEFTPSRegistrationSel

        fRegistrationList.MdiParent = AppState.Session.fPrimary
        fRegistrationList.Show()

        AppState.Session.FormStack.Push(Me)
    End Sub

    Private Sub btnCompany_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCompany.Click
        ' Re-read from the combo. This button is enabled only when registrations exist, and then a
        ' selection is always made.
        iRegistration = CType(Me.cboRegistration.SelectedItem, cListItem).Id

        Dim fCoSelectDisplay As New frmPmtEFTPSBatchCoSel(iRegistration)

        ' The dialog gets the registration Id. Only an OK result refreshes the company summary.
        If fCoSelectDisplay.ShowDialog() = DialogResult.OK Then
            ' A changes in company selection has been made and the screen needs to updated
            LoadCompanies()
        End If

    End Sub

    ''' <summary>
    ''' Also fires when LoadRegistrations sets SelectedIndex.
    ''' </summary>
    Private Sub cboRegistration_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboRegistration.SelectedIndexChanged
        iRegistration = CType(Me.cboRegistration.SelectedItem, cListItem).Id

        LoadCompanies()
    End Sub

    Private Sub btnExportBrowse_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnExportBrowse.Click
        Dim sPath As String
        Dim sName As String

        Dim sFileName As String

        Try
            ' A path that Path cannot parse throws here, and the dialog then starts in the
            ' executable's folder with the default name.
            sPath = System.IO.Path.GetDirectoryName(Me.txtFile.Text)
            sName = System.IO.Path.GetFileName(Me.txtFile.Text)
        Catch
            sPath = System.IO.Path.GetDirectoryName(System.Windows.Forms.Application.ExecutablePath)
            sName = "EFTPSBatch.txt"
        End Try

        Dim oFileDialog As SaveFileDialog

        Try
            oFileDialog = New SaveFileDialog

            oFileDialog.Title = "Export File"
            oFileDialog.InitialDirectory = sPath
            oFileDialog.Filter = "Text File (*.txt)|*.txt|All Files (*.*)|*.*"
            oFileDialog.FilterIndex = 0
            oFileDialog.FileName = sName
            oFileDialog.DefaultExt = "txt"
            If oFileDialog.ShowDialog() = DialogResult.OK Then
                sFileName = oFileDialog.FileName
                Me.txtFile.Text = sFileName
                ' The chosen path is saved immediately, and again by FormClosing.
                AppState.Program.SaveSetting("EFTPSBatch", "EFTPS Batch File", Me.txtFile.Text)
            End If
        Catch
            'dummy catch to leave sub
        Finally
            oFileDialog = Nothing
        End Try
    End Sub

    Private Sub btnExeBrowse_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnExeBrowse.Click
        Dim oFileDialog As New OpenFileDialog
        oFileDialog.Title = "Run Program"
        oFileDialog.CheckFileExists = True
        oFileDialog.Filter = "Executable Programs (*.exe)|*.exe|All Files (*.*)|*.*"
        oFileDialog.FilterIndex = 0
        oFileDialog.FileName = "EFTPSBatch.EXE"
        oFileDialog.DefaultExt = "exe"
        If oFileDialog.ShowDialog() = DialogResult.OK Then
            ' Assigning the path raises TextChanged, which enables the run button.
            Me.txtProgram.Text = oFileDialog.FileName
        End If
    End Sub

    Private Sub btnView_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnView.Click

        Dim sFileName As String = Me.txtFile.Text.Trim

        Try
            Dim oProcess As New System.Diagnostics.Process
            oProcess.StartInfo.FileName = "Notepad"
            oProcess.StartInfo.WindowStyle = System.Diagnostics.ProcessWindowStyle.Normal
            ' Embedded quotes are stripped and the path is wrapped in quotes, so a path containing
            ' spaces reaches Notepad as one argument.
            oProcess.StartInfo.Arguments = """" & sFileName.Replace("""", "") & """"
            oProcess.Start()
        Catch excOE As Exception
            MessageBox.Show("Unable to run the viewer.", "Invalid Viewer File Name", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try

    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub btnRun_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRun.Click
        Try
            Dim oProcess As New System.Diagnostics.Process
            ' Starts whatever path is in the text box, without arguments.
            oProcess.StartInfo.FileName = Me.txtProgram.Text
            oProcess.StartInfo.WindowStyle = System.Diagnostics.ProcessWindowStyle.Normal
            ' A missing or non-executable file raises Win32Exception. Any other exception is
            ' reported as well.
            oProcess.Start()
        Catch excC32 As ComponentModel.Win32Exception
            MessageBox.Show("Can't find: " & Me.txtProgram.Text.Trim() & ", or else it is not an executable program.", "Unable to Execute Program", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Catch excE As Exception
            MessageBox.Show("Unable to run the program: " & Me.txtProgram.Text.Trim() & ".", "Unable to Execute Program", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try

    End Sub

    Private Sub txtProgram_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtProgram.TextChanged
        ' Any change enables Run, even clearing the box. LoadEFTPSBatchScreen disables it
        ' afterwards when the saved program is empty.
        Me.btnRun.Enabled = True
    End Sub

    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        Call ShowHelp()
    End Sub

    Private Sub Help_Requested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles Me.HelpRequested
        ' Set the Handled property of HelpEventArgs to true to let the Windows
        ' Forms class library know that this event has been handled.
        '
        hlpevent.Handled = True
        ' Both F1 and the help button show the same topic.
        Call ShowHelp()
    End Sub

    Private Sub ShowHelp()

        ' Opens the help topic keyed by this name over the main form.
        RenbeTix.Support.cGen.ShowHelpTopic(AppState.MainForm, "PmtEFTPSBatchProcessing")

    End Sub

    Private Sub btnJournal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnJournal.Click

        Dim oEFTPSJournal As New EftpsBatchJournal

        ' The journal is generated from the current file path text, which need not be the file
        ' last exported.
        oEFTPSJournal.Generate(Me.txtFile.Text.Trim())

        ' Pushes this form onto the session form stack after generating the journal, as the other
        ' launchers in this form do.
        AppState.Session.FormStack.Push(Me)

    End Sub

End Class
End Namespace
