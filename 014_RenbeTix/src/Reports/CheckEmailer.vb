' Emails a summary of each selected paycheck, 1099 payment, tax deposit or deduction payment to
' its payee over SMTP, and can give each one the next check number from a bank account. SendChecks
' loops over the checks, calling EmailCheck for each, then shows either one message box or a
' summary report of all results. EmailCheck loads the payee records and may assign a number. It
' builds the HTML body through BuildPayrollBody, BuildForm1099Body or BuildPaymentBody, sends it,
' and on failure writes the old number back. The account and its numbering direction are set at
' construction and shared by every call. The account's last number ends up moved only by
' successful sends, because a failure rolls any saved change back. The body builders share FixHtml
' for escaping text, and GetRecipients turns an address list into To entries.
Imports System.Net
Imports RenbeTix


Namespace Reports
''' <summary>
''' Holds one check account for its whole life, so every EmailCheck call on an instance numbers
''' against the same account, and numbers for successive checks in a batch follow on from each
''' other.
''' </summary>
Friend Class CheckEmailer

    ''' <summary>
    ''' Outcome of one check: the payee name as formatted for the company, the raw address string
    ''' the message was sent to, and a status text. SendChecks compares Status with the exact text
    ''' "Sent OK" to choose the icon, so the status strings set in EmailCheck and that comparison
    ''' must stay in step.
    ''' </summary>
    Friend Structure ResultType
        Dim Payee As String
        Dim Address As String
        Dim Status As String
    End Structure

    ''' <summary>
    ''' Account whose LastCheckNumber is the base for every new number, and which is written back
    ''' through SaveCheckNumber.
    ''' </summary>
    Private checkAccount As Check.cCkAct
    ''' <summary>
    ''' Either 1 or -1, added to the account's last number to get the next one. Example: a last
    ''' number of 1000 gives 1001 with step 1 and 999 with step -1.
    ''' </summary>
    Private numberStep As Integer

    ''' <summary>
    ''' Reads the numbering direction once, from the account's Options: when BitCheck reports bit 2
    ''' set, numbers count downwards for the life of this instance.
    ''' </summary>
    Friend Sub New(ByVal account As Check.cCkAct)
        checkAccount = account
        If Support.cGen.BitCheck(checkAccount.Options, 2) Then numberStep = -1 Else numberStep = 1
    End Sub

    ''' <summary>
    ''' Emails every check in the list in order, then reports the outcomes. The thread sleeps
    ''' delaySeconds after each send, including the last one, so a batch of 10 with a delay of 3
    ''' blocks the caller for at least 30 seconds on top of the send time. When showSingleResult is
    ''' set, only the first result is read, so the list must hold at least one check in that case.
    ''' </summary>
    Friend Sub SendChecks(ByVal delaySeconds As Integer, ByVal checks As List(Of CheckXmlBuilder.CkType), ByVal showSingleResult As Boolean)
        Dim assignNumbers, includeZeroChecks As Boolean
        Dim check As CheckXmlBuilder.CkType
        Dim results As New List(Of ResultType)
        Dim summary As String
        Dim report As SummaryEmailLogReport

        ' Both options are read once per batch and passed down to every EmailCheck call. The
        ' stored text goes through CBool, so "0" means off and "1" means on, and a change made
        ' during the batch has no effect until the next call.
        assignNumbers = CBool(AppState.Company.GetSetting("Summary Options", "Assign Numbers Email", "0"))
        includeZeroChecks = CBool(AppState.Company.GetSetting("Summary Options", "Payroll Include Zero Check", "0"))

        ' The wait cursor stays up for the whole loop, including the delays between sends.
        Cursor.Current = Cursors.WaitCursor
        For Each check In checks
            ' Errors raised while building or sending a message are caught inside EmailCheck and
            ' turned into a status, so one failed message does not stop the batch. Errors raised
            ' while loading the records happen before that Try and are not caught there.
            results.Add(EmailCheck(check, assignNumbers, includeZeroChecks))
            If delaySeconds > 0 Then System.Threading.Thread.Sleep(delaySeconds * 1000)
        Next
        Cursor.Current = Cursors.Default

        ' Single mode builds a three-line text from the first result only. The icon is Information
        ' only for the exact status "Sent OK", and Error for every other status, including the two
        ' blank-address failures.
        If showSingleResult Then
            summary = "Payee: " & results(0).Payee & vbCrLf
            summary = summary & "Address: " & results(0).Address & vbCrLf
            summary = summary & "Status: " & results(0).Status
            If results(0).Status = "Sent OK" Then
                MessageBox.Show(summary, "Email Summary", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                MessageBox.Show(summary, "Email Summary", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Else
            ' Batch mode hands all results to the summary report, in the order the checks were
            ' given.
            report = New SummaryEmailLogReport
            report.RunSummaryReport(results)
        End If
    End Sub

    ''' <summary>
    ''' Emails one check and returns its outcome. It loads the payee records for the check's family
    ''' and may write the next check number to the record. It then tests that both a payee address
    ''' and a company From address exist, builds and sends the message, and on failure puts the
    ''' record's number back; for deposits it also restores the account's number. After a successful
    ''' send the account's last number equals the new number; after a failure it holds the value it
    ''' had before the call.
    ''' </summary>
    Private Function EmailCheck(ByVal check As CheckXmlBuilder.CkType, ByVal assignNumbers As Boolean, ByVal includeZeroChecks As Boolean) As ResultType
        ' Set only when a number was assigned and the message was not sent, and it drives the
        ' rollback at the end. It starts as False because it is a local Boolean.
        Dim restoreNumber As Boolean
        ' These two get values only inside the numbering branches. They are read later only when
        ' numbered is True, which is the only way restoreNumber or the post-send save can be
        ' reached.
        Dim newNumber, oldNumber As Integer
        Dim numbered As Boolean
        Dim authentication As Support.cEnum.EmailAuthentication
        Dim port As Integer
        Dim dpo As DpoRecord
        Dim checkEmployee As Employee
        ' These start as Nothing so the Finally block can tell whether each object was created
        ' before a failure.
        Dim message As System.Net.Mail.MailMessage = Nothing
        Dim client As System.Net.Mail.SmtpClient = Nothing
        Dim form1099Pay As PayRecord
        Dim deposit As TaxDeposit
        Dim paycheckRecord As PayCheck
        Dim formRecipient As Recipient
        Dim fromAddress, password, userName As String
        Dim result As ResultType

        ' Only the records of the check's own family are loaded; the others stay Nothing. The
        ' message-building and rollback steps select on the same family, so they touch only the
        ' records that were loaded.
        paycheckRecord = Nothing
        form1099Pay = Nothing
        checkEmployee = Nothing
        formRecipient = Nothing
        deposit = Nothing
        dpo = Nothing

        fromAddress = ""
        'set default
        numbered = False

        ' Get Payee Information
        Select Case check.Family
            Case Support.cEnum.CkFamily.Check
                ' The employee is found through the paycheck's IdEm, so the paycheck must be
                ' loaded first.
                paycheckRecord = New PayCheck(check.IdRecord, True)
                checkEmployee = New Employee(paycheckRecord.IdEm, False)

                ' Update Check Number
                If assignNumbers AndAlso (includeZeroChecks Or paycheckRecord.NetPay - paycheckRecord.DDAmount <> 0) Then
                    ' A number is assigned only when numbering is on and the check pays more than
                    ' its direct deposit part, unless zero checks are included. Example: net
                    ' 500.00 with 500.00 direct deposit gives 0, so the check keeps its number
                    ' unless zero checks are included; net 500.00 with 200.00 deposited gives
                    ' 300.00 and is numbered. The account's last number is not saved here, so a
                    ' failed send leaves it untouched.
                    newNumber = checkAccount.LastCheckNumber + numberStep
                    ' The record's previous number is kept so that a failed send can write it
                    ' back.
                    oldNumber = paycheckRecord.CheckNumber
                    paycheckRecord.CheckNumber = newNumber
                    ' The new number is stored on the record before the message is built and sent,
                    ' which is why the rollback below has to undo it on failure.
                    paycheckRecord.UpdateCheckNumber()
                    numbered = True
                End If

                ' Return information
                result.Payee = checkEmployee.Name.FormattedAs(AppState.Session2.CompanyFormats.NameFormat)
                ' The address string is returned as it is stored. It may hold several addresses,
                ' which GetRecipients splits later.
                result.Address = checkEmployee.EMailAddress

            Case Support.cEnum.CkFamily.Form1099
                ' For a 1099 payment, the recipient is found through the payment record's IdRc, so
                ' the record must be loaded first.
                form1099Pay = New PayRecord(check.IdRecord, True)
                formRecipient = New Recipient(form1099Pay.IdRc)

                ' Update Check Number
                If assignNumbers AndAlso (includeZeroChecks Or form1099Pay.NetPay - form1099Pay.DDAmount <> 0) Then
                    ' This uses the same zero test and the same deferred account save as for
                    ' paychecks, applied to the 1099 record's net pay less its direct deposit
                    ' amount.
                    newNumber = checkAccount.LastCheckNumber + numberStep
                    oldNumber = form1099Pay.CheckNumber
                    form1099Pay.CheckNumber = newNumber
                    form1099Pay.UpdateCheckNumber()
                    numbered = True
                End If

                ' Return information
                result.Payee = formRecipient.Name.FormattedAs(AppState.Session2.CompanyFormats.NameFormat)
                result.Address = formRecipient.EMailAddress

            Case Support.cEnum.CkFamily.Deposit, Support.cEnum.CkFamily.Payment
                ' Deposits and payments share one record type, and the payee data comes from the
                ' record found through IdCoDpo.
                deposit = New TaxDeposit(check.IdRecord, False)
                dpo = New DpoRecord(deposit.IdCoDpo)

                ' Update Check Number
                If assignNumbers AndAlso (includeZeroChecks Or deposit.PaymentAmount - deposit.DDAmount <> 0) Then
                    ' Here the tested amount is PaymentAmount less DDAmount, where paychecks use
                    ' net pay. Example: a payment of 0.00 is numbered only when zero checks are
                    ' included.
                    newNumber = checkAccount.LastCheckNumber + numberStep
                    oldNumber = deposit.CheckNumber
                    deposit.CheckNumber = newNumber
                    deposit.UpdateCheckNumber()

                    ' Unlike paychecks and 1099 payments, the account's last number is saved here
                    ' before the message is sent. A failed send then restores both the deposit
                    ' record's number and the account's last number. Example: with last 1000 and
                    ' step 1, a failed send puts the deposit back to its old number, and the next
                    ' payee gets 1001.
                    checkAccount.LastCheckNumber = newNumber
                    checkAccount.SaveCheckNumber()
                    numbered = True
                End If

                ' Return information
                result.Payee = dpo.Payee
                ' This address feeds both the blank test below and GetRecipients when the message
                ' is addressed.
                result.Address = dpo.EmailAddress

        End Select

        'check to make sure there is some address information to send.
        fromAddress = AppState.Session2.CompanyFormats.GetSetting("Settings", "Email From Address", "")
        ' The payee address is tested first, then the company From address, and either one being
        ' blank skips sending entirely. Trim makes an address of only spaces count as blank.
        If Trim(result.Address).Length = 0 Then
            result.Status = "Failed: No Payee Address"
            ' A number already written to the record is marked for rollback, because nothing was
            ' sent.
            If numbered Then restoreNumber = True
        ElseIf fromAddress.Length = 0 Then
            result.Status = "Failed: No 'From' Address"
            If numbered Then restoreNumber = True
        Else
            ' Everything from building the message to sending it sits inside the Try, so any
            ' failure there becomes a status instead of an exception that would end the batch.
            Try
                message = New System.Net.Mail.MailMessage
                ' MailAddress parses the From setting here, so a malformed From address lands in
                ' the catch-all branch with the status "Failed: Unknown".
                message.From = New System.Net.Mail.MailAddress(fromAddress)

                ' Set email encoding
                Select Case CInt(AppState.Session2.SettingsStore.GetSetting("Email", "Encoding", 0))
                    ' For the encoding setting, 0 and any value not listed leave the message's
                    ' default body encoding. Values 1 to 4 select ASCII, UTF-16 (Unicode), UTF-7
                    ' or UTF-8.
                    Case 0
                    Case 1
                        message.BodyEncoding = System.Text.Encoding.ASCII
                    Case 2
                        message.BodyEncoding = System.Text.Encoding.Unicode
                    Case 3
                        message.BodyEncoding = System.Text.Encoding.UTF7
                    Case 4
                        message.BodyEncoding = System.Text.Encoding.UTF8
                End Select

                ' All three body builders produce HTML, so the body is marked as HTML
                ' unconditionally.
                message.IsBodyHtml = True

                'Email is to .Payee
                Select Case check.Family
                    ' Recipients come from the same record field that filled result.Address. The
                    ' subject is the configured report title, a space, and the pay or payment date
                    ' in the company's date format.
                    Case Support.cEnum.CkFamily.Check
                        GetRecipients(message, checkEmployee.EMailAddress)
                        message.Subject = AppState.Company.GetSetting("Summary Options", "Payroll Report Title", "Payroll Summary") & " " & _
                         Format(paycheckRecord.PayDate, AppState.Session2.CompanyFormats.DateFormat)
                        message.Body = BuildPayrollBody(paycheckRecord, checkEmployee)

                    Case Support.cEnum.CkFamily.Form1099
                        GetRecipients(message, formRecipient.EMailAddress)
                        message.Subject = AppState.Company.GetSetting("Summary Options", "Form 1099 Report Title", "Pay Summary") & " " & _
                         Format(form1099Pay.PayDate, AppState.Session2.CompanyFormats.DateFormat)
                        message.Body = BuildForm1099Body(form1099Pay, formRecipient)

                    ' Deposits and payments use the same record and the same body builder; only
                    ' the subject title setting and its default differ.
                    Case Support.cEnum.CkFamily.Deposit
                        GetRecipients(message, dpo.EmailAddress)
                        message.Subject = AppState.Company.GetSetting("Summary Options", "Tax Deposit Report Title", "Deposit Summary") & " " & _
                         Format(deposit.DateOfPayment, AppState.Session2.CompanyFormats.DateFormat)
                        message.Body = BuildPaymentBody(deposit, dpo)

                    Case Support.cEnum.CkFamily.Payment
                        GetRecipients(message, dpo.EmailAddress)
                        message.Subject = AppState.Company.GetSetting("Summary Options", "Ded Payment Report Title", "Payment Summary") & " " & _
                         Format(deposit.DateOfPayment, AppState.Session2.CompanyFormats.DateFormat)
                        message.Body = BuildPaymentBody(deposit, dpo)

                End Select

                ' The server name is read again for every check. An empty setting leaves Host
                ' blank, which makes Send fail and end in the catch-all branch.
                client = New System.Net.Mail.SmtpClient
                client.Host = AppState.Session2.SettingsStore.GetSetting("Email", "SMTP Server", "")

                'If the port is anything other than 25, we need to set
                'that option here:
                port = 25
                ' The port stays 25 when the setting is missing or not numeric, and the client's
                ' port is set only for other values. Example: "587" sets Port to 587, while "abc"
                ' keeps 25.
                Dim portText As String = AppState.Session2.SettingsStore.GetSetting("Email", "Port", "25")
                If IsNumeric(portText) Then port = CInt(portText)
                If port <> 25 Then client.Port = port

                'Set the authentication method, if applicable:
                authentication = AppState.Session2.SettingsStore.GetSetting("Email", "Authentication", 0)
                ' The authentication setting is compared only with None. Every other method gets
                ' the same user-name-and-password credential, and only when both are non-empty; if
                ' either is blank, the client sends without credentials.
                If authentication <> Support.cEnum.EmailAuthentication.None Then
                    userName = AppState.Session2.SettingsStore.GetSetting("Email", _
                      "User Name", "")
                    password = AppState.Session2.SettingsStore.GetSetting("Email", _
                      "Password", "")

                    If userName <> "" And password <> "" Then
                        client.Credentials = New NetworkCredential(userName, password)
                    End If
                End If

                ' Send is synchronous: it returns only after the server has taken the message, or
                ' it throws into one of the Catch blocks below.
                client.Send(message)

                ' Reaching this line means the send succeeded. The status text must match the
                ' "Sent OK" test in SendChecks.
                result.Status = "Sent OK"
                restoreNumber = False

                ' For paychecks and 1099 payments this is the only place the account's last number
                ' moves, so the next check in the batch starts from the number just used. For
                ' deposits it saves the same value a second time.
                If numbered Then
                    checkAccount.LastCheckNumber = newNumber
                    checkAccount.SaveCheckNumber()
                End If
            Catch httpError As System.Web.HttpException
                ' An HttpException gets its own status. Its full text is shown only when the
                ' TechSupport setting is on, and EmailCheck still returns a result either way.
                If numbered Then restoreNumber = True
                result.Status = "Failed: HTTP Exception"
                If AppState.Session2.SettingsStore.TechSupport Then
                    MessageBox.Show(httpError.ToString)
                End If
            Catch otherError As Exception
                If numbered Then restoreNumber = True
                result.Status = "Failed: Unknown"
            Finally
                ' Both objects are disposed on success and on failure alike; the Nothing checks
                ' cover failures that happened before they were created.
                If message IsNot Nothing Then message.Dispose()
                If client IsNot Nothing Then client.Dispose()
            End Try
        End If

        ' The rollback writes the kept old number back to the record. For deposits the account is
        ' also reset to one step before the new number, which is the value it held before the
        ' early save. Example: step -1 and last number 1000 give a new number of 999; a failure
        ' then resets the deposit and sets the account to 999 - (-1) = 1000.
        If restoreNumber Then
            Select Case check.Family
                Case Support.cEnum.CkFamily.Check
                    ' Paychecks and 1099 payments never saved the account number on a failing
                    ' path, so only the record needs restoring.
                    paycheckRecord.CheckNumber = oldNumber
                    paycheckRecord.UpdateCheckNumber()
                Case Support.cEnum.CkFamily.Form1099
                    form1099Pay.CheckNumber = oldNumber
                    form1099Pay.UpdateCheckNumber()
                Case Support.cEnum.CkFamily.Deposit, Support.cEnum.CkFamily.Payment
                    deposit.CheckNumber = oldNumber
                    deposit.UpdateCheckNumber()
                    ' Subtracting numberStep undoes the addition made when the number was
                    ' assigned, for either direction.
                    checkAccount.LastCheckNumber = newNumber - numberStep
                    checkAccount.SaveCheckNumber()
            End Select
        End If

        Return result
    End Function

    Private Shared Sub GetRecipients(ByVal message As System.Net.Mail.MailMessage, ByVal addresses As String)
        Dim parts() As String
        Dim i As Integer

        'replace commas with semi-colon and then use split to separate
        addresses = addresses.Replace(",", ";")
        parts = Split(addresses, ";")
        For i = 0 To parts.GetUpperBound(0)
            If Trim(parts(i)).Length > 0 Then message.To.Add(parts(i))
        Next
    End Sub

    ''' <summary>
    ''' Escapes the four characters that would break HTML text or a quoted attribute value. The
    ''' builders apply it to company and payee names, address lines, department titles and job
    ''' abbreviations before placing them in table cells.
    ''' </summary>
    Private Shared Function FixHtml(ByVal text As String) As String
        ' Ampersands must be replaced first. Done after the others, this step would turn "&lt;"
        ' into "&amp;lt;". Example: "A&B <Co>" becomes "A&amp;B &lt;Co&gt;".
        text = text.Replace("&", "&amp;")
        text = text.Replace("<", "&lt;")
        text = text.Replace(">", "&gt;")
        text = text.Replace("""", "&quot;")
        Return (text)
    End Function

    ''' <summary>
    ''' Builds the HTML body of a paycheck email as a series of borderless tables appended to one
    ''' StringBuilder. The sections are: company block; employee name, pay date and an address block
    ''' with optional identifiers; optional period dates; optional job breakdown; income; taxes and
    ''' deductions; payments; optional leave; memo; note. Which sections appear is read from the
    ''' company's Summary Options settings on each call. The line data comes from the
    ''' cRxCK_SummaryData helpers for this paycheck.
    ''' </summary>
    Private Shared Function BuildPayrollBody(ByVal pay As PayCheck, ByVal emp As Employee) As String
        Dim lineEnd As String
        Dim i As Integer
        ' Flags for the four optional identifiers (SSAN, employee number, company FEIN,
        ' department). Each flag makes its identifier appear at most once in the address block.
        Dim shown(3) As Boolean
        Dim shownInRow, hasHours, showUseOrLose As Boolean
        Dim rowCount, lineIndex As Integer
        Dim jobLines As List(Of RenbeTix.cRxCK_SummaryData.JobLine)
        Dim leaveLines As List(Of RenbeTix.cRxCK_SummaryData.LvLine)
        ' Each cell string is a fixed TD opening tag, and its percentage sets the column width
        ' within the full-width table.
        Dim cell50, cell20, cell20End, cell30, cell15Right, cell10, cell12, cell12Right, cell20Leave, cell10Right As String
        ' This nine-element array is replaced by the address line arrays assigned below, so its
        ' initial size has no effect.
        Dim lines() As String = New String(8) {}
        Dim cell30Label, cell30Value, cell40, tableTag As String
        Dim sb As System.Text.StringBuilder
        Dim dedLine As RenbeTix.cRxCK_SummaryData.DedLine
        Dim incLine As RenbeTix.cRxCK_SummaryData.IncLine
        Dim jobLine As RenbeTix.cRxCK_SummaryData.JobLine
        Dim leaveLine As RenbeTix.cRxCK_SummaryData.LvLine
        Dim payLine As RenbeTix.cRxCK_SummaryData.PayLine
        Dim quote As String = """"
        Dim text As String

        ' The HTML Formatting setting only decides whether a carriage return follows each tag,
        ' which changes the whitespace in the source but not the tags. The default "1" adds the
        ' returns.
        If AppState.Session2.SettingsStore.GetSetting("Email", "HTML Formatting", "1") Then lineEnd = vbCr Else lineEnd = ""

        ' Every section opens with this same table tag and closes with </TABLE>, so the sections
        ' stack vertically at full width with collapsed borders.
        tableTag = "<TABLE BORDER=" & quote & "1" & quote & " CELLPADDING=" & quote & "0" & quote & " CELLSPACING=" & _
         quote & "0" & quote & " STYLE=" & quote & "border-collapse: collapse; border-width: 0" & quote & " BORDERCOLOR=" & _
         quote & "#111111" & quote & " WIDTH=" & quote & "100%" & quote & " ID=" & quote & " AutoNumber1" & quote & ">" & lineEnd
        cell50 = "<TD WIDTH=" & quote & "50%" & quote & " STYLE=" & quote & "border-style: none; border-width: medium" & quote & ">"
        cell20 = "<TD WIDTH=" & quote & "20%" & quote & " STYLE=" & quote & "border-style: none; border-width: medium" & quote & ">"
        cell20End = "<TD WIDTH=" & quote & "20%" & quote & " STYLE=" & quote & "border-style: none; border-width: medium" & quote & ">"
        cell30Label = "<TD WIDTH=" & quote & "30%" & quote & " STYLE=" & quote & "border-style: none; border-width: medium" & quote & ">"
        cell30Value = "<TD WIDTH=" & quote & "30%" & quote & " STYLE=" & quote & "border-style: none; border-width: medium" & quote & ">"
        cell40 = "<TD WIDTH=" & quote & "40%" & quote & " STYLE=" & quote & "border-style: none; border-width: medium" & quote & ">"
        cell12 = "<TD WIDTH=" & quote & "12%" & quote & " STYLE=" & quote & "border-style: none; border-width: medium" & quote & ">"
        cell12Right = "<TD WIDTH=" & quote & "12%" & quote & " ALIGN=" & quote & "right" & quote & " STYLE=" & quote & "border-style: none; border-width: medium" & quote & ">"
        cell30 = "<TD WIDTH=" & quote & "30%" & quote & " STYLE=" & quote & "border-style: none; border-width: medium" & quote & ">"
        cell15Right = "<TD WIDTH=" & quote & "15%" & quote & " ALIGN=" & quote & "right" & quote & " STYLE=" & quote & "border-style: none; border-width: medium" & quote & ">"
        cell10 = "<TD WIDTH=" & quote & "10%" & quote & " STYLE=" & quote & "border-style: none; border-width: medium" & quote & ">"
        cell20Leave = "<TD WIDTH=" & quote & "20%" & quote & " STYLE=" & quote & "border-style: none; border-width: medium" & quote & ">"
        cell10Right = "<TD WIDTH=" & quote & "10%" & quote & " ALIGN=" & quote & "right" & quote & " STYLE=" & quote & "border-style: none; border-width: medium" & quote & ">"

        ' Set up headers
        sb = New System.Text.StringBuilder("<HTML>" & lineEnd & "<HEAD><TITLE>Payroll Summary</TITLE></HEAD>" & lineEnd & "<BODY>" & lineEnd & tableTag)

        ' Company information
        sb.Append("<TR>" & lineEnd)
        ' The company name and each company address line get their own row in a single-column
        ' table.
        sb.Append(cell50 & FixHtml(AppState.Session2.CompanyFormats.Name) & "</TD>" & lineEnd)
        sb.Append("</TR>" & lineEnd)
        ' Address.Lines supplies as many lines as the address has, and the loop writes one row per
        ' line.
        lines = AppState.Session2.CompanyFormats.Address.Lines
        For i = 0 To lines.GetUpperBound(0)
            sb.Append("<TR>" & lineEnd)
            sb.Append(cell50 & FixHtml(lines(i)) & "</TD>" & lineEnd)
            sb.Append("</TR>" & lineEnd)
        Next
        sb.Append("</TABLE>" & lineEnd)
        sb.Append("<BR>" & lineEnd)

        ' Employee information
        sb.Append(tableTag)
        sb.Append("<TR>" & lineEnd)
        ' The employee name uses its own "Payroll Name Format" setting, with the default given in
        ' the call. This is separate from the company name format used for result.Payee.
        sb.Append(cell50 & "<B>" & FixHtml(emp.Name.FormattedAs(AppState.Session2.CompanyFormats.GetSetting("Summary Options", "Payroll Name Format", 23))) & "<B></TD>" & lineEnd)
        sb.Append(cell20 & "Pay Date:</TD>" & lineEnd)
        sb.Append(cell20 & Format(pay.PayDate, AppState.Session2.CompanyFormats.DateFormat) & "</TD>" & lineEnd)
        sb.Append("</TR>" & lineEnd)

        ' Address lines with optional identifiers beside them
        lineIndex = 0
        ' The address block has one row per address line, but at least three rows. Each row
        ' carries at most one identifier beside its line, placed in the fixed order SSAN, employee
        ' number, company FEIN, department. Example: a two-line address with all four options on
        ' gives three rows holding SSAN, employee number and FEIN, and the department is not
        ' shown. With a five-line address and only the department on, the department appears on
        ' the first row.
        rowCount = 0
        lines = emp.Address.Lines

        ' Clears the shown flags before the row loop starts.
        i = 0
        Do
            shown(i) = False
            i = i + 1
        Loop Until i > 2
        ' The loop continues while address lines remain or fewer than three rows have been
        ' written. Rows past the last address line get a blank first cell.
        Do While lineIndex <= lines.GetUpperBound(0) Or rowCount < 3
            sb.Append("<TR>" & lineEnd)

            If lineIndex <= lines.GetUpperBound(0) Then
                sb.Append(cell50 & "<B>" & FixHtml(lines(lineIndex)) & "<B></TD>" & lineEnd)
            Else
                sb.Append(cell50 & " </TD>" & lineEnd)
            End If

            ' Reset for each row so that only the first identifier still pending lands on this
            ' row.
            shownInRow = False

            ' Include SS Number
            If Not shown(0) AndAlso AppState.Session2.CompanyFormats.GetSetting("Summary Options", _
              "Payroll Include SSAN", _
             "0") Then
                ' With "Payroll Include Last Four" on, SSAN_Last4 is shown in place of the full
                ' SSAN.
                If AppState.Session2.CompanyFormats.GetSetting("Summary Options", _
                  "Payroll Include Last Four", "0") Then
                    text = emp.SSAN_Last4
                Else
                    text = emp.SSAN
                End If
                sb.Append(cell20 & "Social Security:</TD>" & lineEnd)
                sb.Append(cell20 & text & "</TD>" & lineEnd)
                shown(0) = True
                shownInRow = True
            End If

            ' Include em number
            If Not shownInRow AndAlso Not shown(1) AndAlso AppState.Session2.CompanyFormats.GetSetting("Summary Options", "Payroll Include Em Number", "0") Then
                ' Each later identifier is skipped on a row an earlier one has already taken, and
                ' it waits for the next row.
                sb.Append(cell20 & "Employee Number:</TD>" & lineEnd)
                sb.Append(cell20 & emp.EmNumber & "</TD>" & lineEnd)
                shown(1) = True
                shownInRow = True
            End If

            ' Include Federal EIN
            If Not shownInRow AndAlso Not shown(2) AndAlso AppState.Session2.CompanyFormats.GetSetting("Summary Options", _
              "Payroll Include Co FEIN", _
             "0") Then
                sb.Append(cell20 & "Company FEIN:</TD>" & lineEnd)
                ' The company FEIN is read from the Federal settings, not from the employee
                ' record.
                sb.Append(cell20 & AppState.Session2.CompanyFormats.GetSetting("Federal", _
                  "EIN", "") & "</TD>" & lineEnd)
                shown(2) = True
                shownInRow = True
            End If

            ' Include Department
            If Not shownInRow AndAlso Not shown(3) AndAlso AppState.Session2.CompanyFormats.GetSetting("Summary Options", _
              "Payroll Include Department", _
             "0") Then
                sb.Append(cell20 & "Department:</TD>" & lineEnd)
                ' The department title is looked up through the paycheck's IdDp, so it reflects
                ' the department on this check.
                sb.Append(cell20 & FixHtml(JobRecord.GetTitle(pay.IdDp, Support.cEnum.JobType.Department)) & "</TD>" & lineEnd)
                shown(3) = True
                shownInRow = True
            End If

            ' A trailing blank cell ends the row whether or not an identifier was written.
            sb.Append(cell20End & " </TD>" & lineEnd)
            sb.Append("</TR>" & lineEnd)
            lineIndex = lineIndex + 1
            rowCount = rowCount + 1
        Loop

        sb.Append("</TABLE>" & lineEnd)
        sb.Append("<BR>" & lineEnd)

        ' Write beginning and/or ending dates
        If CBool(AppState.Session2.CompanyFormats.GetSetting("Summary Options", "Payroll Include Beginning", _
          "0")) Or CBool(AppState.Session2.CompanyFormats.GetSetting("Summary Options", _
          "Payroll Include Ending", "0")) _
         Then

            ' This table is opened only when at least one of the two date options is on, so no
            ' empty table is written when both are off; each row is then added by its own setting.
            sb.Append(tableTag)

            If AppState.Session2.CompanyFormats.GetSetting("Summary Options", _
              "Payroll Include Beginning", _
             "0") Then
                sb.Append("<TR>" & lineEnd)
                sb.Append(cell30Label & "Period Beginning:<B></TD>" & lineEnd)
                sb.Append(cell30Value & Format(pay.BeginDate, _
                  AppState.Session2.CompanyFormats.DateFormat) & "</TD>" & lineEnd)
                sb.Append(cell40 & " <B></TD>" & lineEnd)
                sb.Append("</TR>" & lineEnd)
            End If

            If AppState.Session2.CompanyFormats.GetSetting("Summary Options", _
              "Payroll Include Ending", _
             "0") Then
                sb.Append("<TR>" & lineEnd)
                sb.Append(cell30Label & "Period Ending:</TD>" & lineEnd)
                sb.Append(cell30Value & Format(pay.EndDate, _
                  AppState.Session2.CompanyFormats.DateFormat) & "</TD>" & lineEnd)
                sb.Append(cell40 & " </TD>" & lineEnd)
                sb.Append("</TR>" & lineEnd)
            End If

            sb.Append("</TABLE>" & lineEnd)
            sb.Append("<BR>" & lineEnd)
        End If

        ' write job information
        If pay.PayByJob AndAlso AppState.Session2.CompanyFormats.GetSetting("Summary Options", _
              "Payroll Include Job", "0") _
         Then

            ' Get data from table
            jobLines = RenbeTix.cRxCK_SummaryData.GetPayrollJobLines(pay)
            ' The job table is written only for pay-by-job checks that have the option on and at
            ' least one job line.
            If jobLines.Count > 0 Then

                ' Column Headers
                sb.Append(tableTag)
                sb.Append("<TR>" & lineEnd)
                sb.Append(cell12 & "<B><U>Job Code</U></B></TD>" & lineEnd)
                sb.Append(cell12 & "<B><U>Class</U></B></TD>" & lineEnd)
                sb.Append(cell12 & "<B><U>Category</U></B></TD>" & lineEnd)
                sb.Append(cell12 & "<B><U>Income</U></B></TD>" & lineEnd)

                ' The hours column title comes from the trimmed HoursMap. When it is blank, Amount
                ' moves into the first numeric column and two empty cells follow, so each header
                ' and row has eight cells either way.
                text = Trim(pay.HoursMap)
                hasHours = (text <> "")

                ' If we have an hour map, print it; otherwise print amount in first column
                If hasHours Then
                    sb.Append(cell12Right & "<B><U>" & text & "</U></B></TD>" & lineEnd)
                    sb.Append(cell12Right & "<B><U>Rate</U></B></TD>" & lineEnd)
                    sb.Append(cell12Right & "<B><U>Amount</U></B></TD>" & lineEnd)
                Else
                    sb.Append(cell12Right & "<B><U>Amount</U></B></TD>" & lineEnd)
                    sb.Append(cell12Right & "</TD>" & lineEnd)
                    sb.Append(cell12Right & "</TD>" & lineEnd)
                End If
                sb.Append("</TR>" & lineEnd)

                ' Itemize Job Code Data
                For Each jobLine In jobLines
                    sb.Append("<TR>" & lineEnd)
                    ' Job and income abbreviations are escaped, while hours, rate and amount are
                    ' appended through string conversion.
                    sb.Append(cell12 & FixHtml(jobLine.J1Abbreviation) & "</TD>" & lineEnd)
                    sb.Append(cell12 & FixHtml(jobLine.J2Abbreviation) & "</TD>" & lineEnd)
                    sb.Append(cell12 & FixHtml(jobLine.J3Abbreviation) & "</TD>" & lineEnd)
                    sb.Append(cell12 & FixHtml(jobLine.IncomeAbbreviation) & _
                      "</TD>" & lineEnd)

                    If hasHours Then
                        sb.Append(cell12Right & jobLine.Hours & "</TD>" & lineEnd)
                        sb.Append(cell12Right & jobLine.Rate & "</TD>" & lineEnd)
                        sb.Append(cell12Right & jobLine.Amount & "</TD>" & lineEnd)
                    Else
                        sb.Append(cell12Right & jobLine.Amount & "</TD>" & lineEnd)
                        sb.Append(cell12Right & "</TD>" & lineEnd)
                        sb.Append(cell12Right & "</TD>" & lineEnd)
                    End If

                    sb.Append("</TR>" & lineEnd)
                Next

                sb.Append("</TABLE>" & lineEnd)
                sb.Append("<BR>" & lineEnd)

            End If
        End If

        ' write each income type, taxes and deductions, and the check amount

        ' Set up table format
        sb.Append(tableTag)

        ' Add header row
        sb.Append("<TR>")
        sb.Append(cell30 & "<B><U>Income</U></B></TD>" & lineEnd)

        ' The income table makes its own hours choice from HoursMap and adds a Year-to-Date
        ' column; without hours, Amount and Year-to-Date take the first two numeric columns.
        text = pay.HoursMap
        hasHours = (text <> "")
        If hasHours Then
            sb.Append(cell15Right & "<B><U>" & pay.HoursMap & "</U></B></TD>" & lineEnd)
            sb.Append(cell15Right & "<B><U>Rate</U></B></TD>" & lineEnd)
            sb.Append(cell15Right & "<B><U>Amount</U></B></TD>" & lineEnd)
            sb.Append(cell15Right & "<B><U>Year-to-Date</U></B></TD>" & lineEnd)
        Else
            sb.Append(cell15Right & "<B><U>Amount</U></B></TD>" & lineEnd)
            sb.Append(cell15Right & "<B><U>Year-to-Date</U></B></TD>" & lineEnd)
            sb.Append(cell15Right & "</TD>" & lineEnd)
            sb.Append(cell15Right & "</TD>" & lineEnd)
        End If
        sb.Append("</TR>" & lineEnd)

        ' Add income amounts
        For Each incLine In RenbeTix.cRxCK_SummaryData.GetPayrollIncomeLines(pay)
            ' One row is written per income line returned for this paycheck, with a trailing blank
            ' cell.
            sb.Append("<TR>" & lineEnd)
            sb.Append(cell30 & incLine.Title & "</TD>" & lineEnd)

            If hasHours Then
                sb.Append(cell15Right & incLine.Hours & "</TD>" & lineEnd)
                sb.Append(cell15Right & incLine.Rate & "</TD>" & lineEnd)
                sb.Append(cell15Right & incLine.Amount & "</TD>" & lineEnd)
                sb.Append(cell15Right & incLine.AmountYTD & "</TD>" & lineEnd)
            Else
                sb.Append(cell15Right & incLine.Amount & "</TD>" & lineEnd)
                sb.Append(cell15Right & incLine.AmountYTD & "</TD>" & lineEnd)
                sb.Append(cell15Right & "</TD>" & lineEnd)
                sb.Append(cell15Right & "</TD>" & lineEnd)
            End If

            sb.Append(cell10 & " </TD>" & lineEnd)
            sb.Append("</TR>" & lineEnd)
        Next

        sb.Append("</TABLE>" & lineEnd)
        sb.Append("<BR>" & lineEnd)

        ' Set up table format
        sb.Append(tableTag)

        ' Add header row
        sb.Append("<TR>" & lineEnd)
        ' Taxes and deductions have only amount and year-to-date columns, and the blank cells pad
        ' each row.
        sb.Append(cell30 & "<B><U>Taxes and Deductions</U></B></TD>" & lineEnd)
        sb.Append(cell15Right & "<B><U>Amount</U></B></TD>" & lineEnd)
        sb.Append(cell15Right & "<B><U>Year-to-Date</U></B></TD>" & lineEnd)
        sb.Append("</TR>" & lineEnd)

        ' Add tax and deduction amounts
        For Each dedLine In RenbeTix.cRxCK_SummaryData.GetPayrollDeductionLines(pay)
            sb.Append("<TR>" & lineEnd)
            sb.Append(cell30 & dedLine.Title & "</TD>" & lineEnd)
            sb.Append(cell15Right & dedLine.Amount & "</TD>" & lineEnd)
            sb.Append(cell15Right & dedLine.AmountYTD & "</TD>" & lineEnd)
            sb.Append(cell15Right & " </TD>" & lineEnd)
            sb.Append(cell15Right & " </TD>" & lineEnd)
            sb.Append(cell10 & " </TD>" & lineEnd)
            sb.Append("</TR>" & lineEnd)
        Next

        sb.Append("</TABLE>" & lineEnd)
        sb.Append("<BR>" & lineEnd)

        ' Set up table format
        sb.Append(tableTag)

        ' Add header row
        sb.Append("<TR>" & lineEnd)
        sb.Append(cell30 & "<B><U>Payment</U></B></TD>" & lineEnd)
        ' Each payment line gives a title, a number and an amount, padded with blank cells like
        ' the tables above.
        sb.Append(cell15Right & "<B><U>Number</U></B></TD>" & lineEnd)
        sb.Append(cell15Right & "<B><U>Amount</U></B></TD>" & lineEnd)
        sb.Append("</TR>" & lineEnd)

        ' Add payment amounts
        For Each payLine In RenbeTix.cRxCK_SummaryData.GetPayrollPayLines(pay)
            sb.Append("<TR>" & lineEnd)
            sb.Append(cell30 & payLine.Title & "</TD>" & lineEnd)
            sb.Append(cell15Right & payLine.Number & "</TD>" & lineEnd)
            sb.Append(cell15Right & payLine.Amount & "</TD>" & lineEnd)
            sb.Append(cell15Right & " </TD>" & lineEnd)
            sb.Append(cell15Right & " </TD>" & lineEnd)
            sb.Append(cell10 & " </TD>" & lineEnd)
            sb.Append("</TR>" & lineEnd)
        Next

        sb.Append("</TABLE>" & lineEnd)
        sb.Append("<BR>" & lineEnd)

        ' write Leave Accumulation Totals
        If AppState.Session2.CompanyFormats.GetSetting("Summary Options", _
          "Payroll Include Leave", _
         "1") Then

            ' Include Uncharged Amount?
            showUseOrLose = AppState.Session2.CompanyFormats.GetSetting("Summary Options", "Payroll Include Use-or-Lose", "0")

            ' Load values
            leaveLines = RenbeTix.cRxCK_SummaryData.GetPayrollLeaveLines(pay)
            ' The leave section defaults to on ("1"), unlike the other options, and it is skipped
            ' when the paycheck has no leave lines.
            If leaveLines.Count > 0 Then

                ' Set up table format
                sb.Append(tableTag)

                ' Headers
                sb.Append("<TR>" & lineEnd)
                sb.Append(cell20Leave & "<B><U>Leave</U></B></TD>" & lineEnd)
                sb.Append(cell10Right & "<B><U>Beginning</U></B></TD>" & lineEnd)
                sb.Append(cell10Right & "<B><U>Earned</U></B></TD>" & lineEnd)
                sb.Append(cell10Right & "<B><U>YTD</U></B></TD>" & lineEnd)
                sb.Append(cell10Right & "<B><U>Used</U></B></TD>" & lineEnd)
                sb.Append(cell10Right & "<B><U>YTD</U></B></TD>" & lineEnd)
                sb.Append(cell10Right & "<B><U>Balance</U></B></TD>" & lineEnd)
                ' Without the use-or-lose option the eighth column is still written, but blank, so
                ' headers and rows keep eight columns either way.
                If showUseOrLose Then
                    sb.Append(cell10Right & "<B><U>Use/Lose</U></B></TD>" & lineEnd)
                Else
                    sb.Append(cell10Right & "<B><U> </U></B></TD>" & lineEnd)
                End If
                sb.Append("</TR>" & lineEnd)

                ' Add leave amounts
                For Each leaveLine In leaveLines
                    sb.Append("<TR>" & lineEnd)
                    sb.Append(cell20Leave & leaveLine.Title & "</TD>" & lineEnd)
                    sb.Append(cell10Right & leaveLine.Beginning & "</TD>" & lineEnd)
                    sb.Append(cell10Right & leaveLine.Earned & "</TD>" & lineEnd)
                    sb.Append(cell10Right & leaveLine.EarnedYTD & "</TD>" & lineEnd)
                    sb.Append(cell10Right & leaveLine.Used & "</TD>" & lineEnd)
                    sb.Append(cell10Right & leaveLine.UsedYTD & "</TD>" & lineEnd)
                    sb.Append(cell10Right & leaveLine.Balance & "</TD>" & lineEnd)
                    If showUseOrLose Then
                        sb.Append(cell10Right & leaveLine.UseOrLose & "</TD>" & lineEnd)
                    Else
                        sb.Append(cell10Right & " </TD>" & lineEnd)
                    End If
                    sb.Append("</TR>" & lineEnd)
                Next

                sb.Append("</TABLE>" & lineEnd)
                sb.Append("<BR>" & lineEnd)

            End If
        End If

        'Memo
        If AppState.Session2.CompanyFormats.GetSetting("Summary Options", _
          "Payroll Include Memo", "0") Then

            ' Get setting option
            Select Case CInt(AppState.Session2.CompanyFormats.GetSetting("Check Options", _
               "Payroll Memo Option", "0"))
                ' Memo sources: 0 none; 1 a fixed text from Check Options; 2 the employee's own
                ' check memo; 3 the pay period as begin date, " - ", end date in the company date
                ' format. An empty result writes no memo table.
                Case 0 : text = ""
                Case 1 : text = AppState.Session2.CompanyFormats.GetSetting( _
                   "Check Options", "Payroll Memo Text", "")
                Case 2 : text = emp.CkMemo
                Case 3 : text = Format(pay.BeginDate, _
                   AppState.Session2.CompanyFormats.DateFormat) & " - " & _
                  Format(pay.EndDate, AppState.Session2.CompanyFormats.DateFormat)
            End Select

            ' Write memo
            If text.Length > 0 Then
                sb.Append(tableTag)
                sb.Append("<TR>" & lineEnd)
                sb.Append(cell50 & "<B><U>Memo</U></B></TD>" & lineEnd)
                sb.Append("</TR>" & lineEnd)

                sb.Append("<TR>" & lineEnd)
                sb.Append(cell50 & text & "</TD>" & lineEnd)
                sb.Append("</TR>" & lineEnd)
                sb.Append("</TABLE>" & lineEnd)
                sb.Append("<BR>" & lineEnd)
            End If
        End If

        'Message
        If AppState.Session2.CompanyFormats.GetSetting("Summary Options", _
          "Payroll Include Message", "0") Then
            ' Get setting option
            Select Case CInt(AppState.Session2.CompanyFormats.GetSetting("Check Options", _
               "Payroll Message Option", "0"))
                ' Message sources: 0 none; 1 the stored check message for the Check family; 2 the
                ' employee's notes; 3 the check message file for the Check family. The IsNothing
                ' test below treats a source that yields no string the same as an empty one.
                Case 0 : text = ""
                Case 1 : text = CheckXmlBuilder.LookupCheckMessage(Support.cEnum.CkFamily.Check, 0)
                Case 2 : text = emp.Notes
                Case 3 : text = CheckXmlBuilder.LoadCheckMessageFile(Support.cEnum.CkFamily.Check, 0, "")
            End Select

            ' Write message
            If Not IsNothing(text) AndAlso text.Length > 0 Then
                ' Format Text
                text = text.Replace(vbCrLf, "<br>")

                ' CRLF pairs were turned into <br> just above, so the note keeps its line breaks
                ' in HTML; a lone CR or LF is left as it is.
                sb.Append(tableTag)
                sb.Append("<TR>" & lineEnd)
                sb.Append(cell50 & "<B><U>Note</U></B></TD>" & lineEnd)
                sb.Append("</TR>" & lineEnd)

                sb.Append("<TR>" & lineEnd)
                sb.Append(cell50 & text & "</TD>" & lineEnd)
                sb.Append("</TR>" & lineEnd)
                sb.Append("</TABLE>" & lineEnd)
                sb.Append("<BR>" & lineEnd)
            End If
        End If

        ' Set up footers
        sb.Append("</BODY>" & lineEnd)
        sb.Append("</HTML>" & lineEnd)

        ' The whole document is returned as one string, which EmailCheck assigns to the message
        ' body.
        Return (sb.ToString)

    End Function


    ''' <summary>
    ''' Builds the 1099 payment body with the same table layout as BuildPayrollBody, reading "Form
    ''' 1099" settings in place of the "Payroll" ones. The differences: the identifier order is the
    ''' recipient's Federal EIN, SSAN, company FEIN, department; the SSAN is shown in full with no
    ''' last-four option; compensation lines replace income lines; the tax table depends on its line
    ''' count; and there is no leave section.
    ''' </summary>
    Private Shared Function BuildForm1099Body(ByVal pay As PayRecord, ByVal payee As Recipient) As String
        Dim lineEnd As String
        Dim i As Integer
        ' The same four identifier flags as in the payroll body, here for Federal EIN, SSAN,
        ' company FEIN and department.
        Dim shown(3) As Boolean
        Dim shownInRow, hasHours As Boolean
        Dim rowCount, lineIndex As Integer
        Dim jobLines As List(Of RenbeTix.cRxCK_SummaryData.JobLine)
        Dim taxLines As List(Of RenbeTix.cRxCK_SummaryData.TaxLine)
        Dim cell30, cell15Right, cell10, cell50, cell15, cell20, cell12, cell12Right As String
        Dim lines() As String = New String(8) {}
        Dim cell30Label, cell30Value, cell40, tableTag As String
        Dim sb As System.Text.StringBuilder
        Dim compLine As RenbeTix.cRxCK_SummaryData.CmpLine
        Dim jobLine As RenbeTix.cRxCK_SummaryData.JobLine
        Dim payLine As RenbeTix.cRxCK_SummaryData.PayLine
        Dim taxLine As RenbeTix.cRxCK_SummaryData.TaxLine
        Dim quote As String = """"
        Dim text As String

        ' The same line ending rule as in the payroll body: a carriage return after each tag only
        ' when HTML Formatting is on.
        If AppState.Session2.SettingsStore.GetSetting("Email", "HTML Formatting", "1") Then
            lineEnd = vbCr
        Else
            lineEnd = ""
        End If

        tableTag = "<TABLE BORDER=" & quote & "1" & quote & " CELLPADDING=" & _
         quote & "0" & quote & " CELLSPACING=" & quote & "0" & quote & " STYLE=" & _
         quote & "border-collapse: collapse; border-width: 0" & quote & " BORDERCOLOR=" & quote & "#111111" & quote & _
         " WIDTH=" & quote & "100%" & quote & " ID=" & quote & " AutoNumber1" & quote & ">" & lineEnd
        cell50 = "<TD WIDTH=" & quote & "50%" & quote & " STYLE=" & quote & "border-style: none; border-width: medium" & quote & ">"
        cell15 = "<TD WIDTH=" & quote & "15%" & quote & " STYLE=" & quote & "border-style: none; border-width: medium" & quote & ">"
        cell20 = "<TD WIDTH=" & quote & "20%" & quote & " STYLE=" & quote & "border-style: none; border-width: medium" & quote & ">"
        cell30Label = "<TD WIDTH=" & quote & "30%" & quote & " STYLE=" & quote & "border-style: none; border-width: medium" & quote & ">"
        cell30Value = "<TD WIDTH=" & quote & "30%" & quote & " STYLE=" & quote & "border-style: none; border-width: medium" & quote & ">"
        cell40 = "<TD WIDTH=" & quote & "40%" & quote & " STYLE=" & quote & "border-style: none; border-width: medium" & quote & ">"
        cell12 = "<TD WIDTH=" & quote & "12%" & quote & " STYLE=" & quote & "border-style: none; border-width: medium" & quote & ">"
        cell12Right = "<TD WIDTH=" & quote & "12%" & quote & " ALIGN=" & quote & "right" & quote & " STYLE=" & quote & "border-style: none; border-width: medium" & quote & ">"
        cell30 = "<TD WIDTH=" & quote & "30%" & quote & " STYLE=" & quote & "border-style: none; border-width: medium" & quote & ">"
        cell15Right = "<TD WIDTH=" & quote & "15%" & quote & " ALIGN=" & quote & "right" & quote & " STYLE=" & quote & "border-style: none; border-width: medium" & quote & ">"
        cell10 = "<TD WIDTH=" & quote & "10%" & quote & " STYLE=" & quote & "border-style: none; border-width: medium" & quote & ">"

        ' Set up headers
        sb = New System.Text.StringBuilder("<HTML>" & _
         lineEnd & "<HEAD><TITLE>Payroll Summary</TITLE><HEAD>" & lineEnd & "<BODY>" & lineEnd & tableTag)

        ' Company information
        sb.Append("<TR>" & lineEnd)
        sb.Append(cell50 & FixHtml(AppState.Session2.CompanyFormats.Name) & "</TD>" & lineEnd)
        sb.Append("</TR>" & lineEnd)
        lines = AppState.Session2.CompanyFormats.Address.Lines
        For i = 0 To lines.GetUpperBound(0)
            sb.Append("<TR>" & lineEnd)
            sb.Append(cell50 & FixHtml(lines(i)) & "</TD>" & lineEnd)
            sb.Append("</TR>" & lineEnd)
        Next
        sb.Append("</TABLE>" & lineEnd)
        sb.Append("<BR>" & lineEnd)

        ' Recipient information
        sb.Append(tableTag)
        sb.Append("<TR>" & lineEnd)
        ' The recipient name uses the "Form 1099 Name Format" setting, with the default given in
        ' the call.
        sb.Append(cell50 & "<B>" & FixHtml(payee.Name.FormattedAs(AppState.Session2.CompanyFormats.GetSetting("Summary Options", "Form 1099 Name Format", 23))) & "<B></TD>" & lineEnd)
        ' These cells are 15% wide, where the payroll body uses 20% for the same cells.
        sb.Append(cell15 & "Pay Date:</TD>" & lineEnd)
        sb.Append(cell15 & Format(pay.PayDate, AppState.Session2.CompanyFormats.DateFormat) & "</TD>" & lineEnd)
        sb.Append("</TR>" & lineEnd)

        ' Address lines with optional identifiers beside them
        lineIndex = 0
        ' The same row rule as in the payroll body: at least three rows, and one pending
        ' identifier per row in order. Example: a one-line address with Federal EIN and SSAN on
        ' gives three rows, with the EIN on the first, the SSAN on the second and nothing beside
        ' the third.
        rowCount = 0
        lines = payee.Address.Lines
        i = 0
        Do
            shown(i) = False
            i = i + 1
        Loop Until i > 2
        Do While lineIndex <= lines.GetUpperBound(0) Or rowCount < 3

            sb.Append("<TR>" & lineEnd)

            If lineIndex <= lines.GetUpperBound(0) Then
                sb.Append(cell50 & "<B>" & FixHtml(lines(lineIndex)) & "<B></TD>" & lineEnd)
            Else
                sb.Append(cell50 & " </TD>" & lineEnd)
            End If

            shownInRow = False

            ' Include Federal EIN
            If Not shown(0) AndAlso AppState.Session2.CompanyFormats.GetSetting("Summary Options", _
              "Form 1099 Include Federal EIN", _
             "0") Then
                ' The first identifier slot here is the recipient's own Federal EIN, not the
                ' company's.
                sb.Append(cell15 & "Federal EIN:</TD>" & lineEnd)
                sb.Append(cell15 & payee.FederalEIN & "</TD>" & lineEnd)
                shown(0) = True
                shownInRow = True
            End If

            ' Include SS Number
            If Not shownInRow AndAlso Not shown(1) AndAlso AppState.Session2.CompanyFormats.GetSetting("Summary Options", "Form 1099 Include SSAN", "0") Then
                sb.Append(cell15 & "Social Security:</TD>" & lineEnd)
                sb.Append(cell15 & payee.SSAN & "</TD>" & lineEnd)
                shown(1) = True
                shownInRow = True
            End If

            ' Include Co Fein
            If Not shownInRow AndAlso Not shown(2) AndAlso AppState.Session2.CompanyFormats.GetSetting("Summary Options", _
              "Form 1099 Include Co FEIN", _
             "0") Then
                sb.Append(cell15 & "Company FEIN:</TD>" & lineEnd)
                ' The company FEIN comes from the Federal settings, as in the payroll body.
                sb.Append(cell15 & AppState.Session2.CompanyFormats.GetSetting("Federal", _
                  "EIN", "") & "</TD>" & lineEnd)
                shown(2) = True
                shownInRow = True
            End If

            ' Include Department
            If Not shownInRow AndAlso Not shown(3) AndAlso AppState.Session2.CompanyFormats.GetSetting("Summary Options", _
              "Form 1099 Include Department", _
             "0") Then
                sb.Append(cell15 & "Department:</TD>" & lineEnd)
                ' The department is looked up through the 1099 record's IdDp.
                sb.Append(cell15 & FixHtml(JobRecord.GetTitle(pay.IdDp, Support.cEnum.JobType.Department)) & _
                  "</TD>" & lineEnd)
                shown(3) = True
                shownInRow = True
            End If

            sb.Append(cell20 & " </TD>" & lineEnd)
            sb.Append("</TR>" & lineEnd)
            lineIndex = lineIndex + 1
            rowCount = rowCount + 1
        Loop

        sb.Append("</TABLE>" & lineEnd)
        sb.Append("<BR>" & lineEnd)

        ' Write beginning and/or ending dates
        If CBool(AppState.Session2.CompanyFormats.GetSetting("Summary Options", "Form 1099 Include Beginning", "0")) Or _
         CBool(AppState.Session2.CompanyFormats.GetSetting("Summary Options", "Form 1099 Include Ending", "0")) Then

            ' The date table is written only if at least one of the two Form 1099 date options is
            ' on.
            sb.Append(tableTag)

            If AppState.Session2.CompanyFormats.GetSetting("Summary Options", _
              "Form 1099 Include Beginning", _
             "0") Then
                sb.Append("<TR>" & lineEnd)
                sb.Append(cell30Label & "Period Beginning:<B></TD>" & lineEnd)
                sb.Append(cell30Value & Format(pay.BeginDate, _
                  AppState.Session2.CompanyFormats.DateFormat) & "</TD>" & lineEnd)
                sb.Append(cell40 & " <B></TD>" & lineEnd)
                sb.Append("</TR>" & lineEnd)
            End If

            If AppState.Session2.CompanyFormats.GetSetting("Summary Options", _
              "Form 1099 Include Ending", _
             "0") Then
                sb.Append("<TR>" & lineEnd)
                sb.Append(cell30Label & "Period Ending:</TD>" & lineEnd)
                sb.Append(cell30Value & Format(pay.EndDate, _
                  AppState.Session2.CompanyFormats.DateFormat) & "</TD>" & lineEnd)
                sb.Append(cell40 & " </TD>" & lineEnd)
                sb.Append("</TR>" & lineEnd)
            End If

            sb.Append("</TABLE>" & lineEnd)
            sb.Append("<BR>" & lineEnd)
        End If

        ' write job information
        If pay.PayByJob AndAlso AppState.Session2.CompanyFormats.GetSetting("Summary Options", "Form 1099 Include Job", "0") Then

            ' Get data from table
            jobLines = RenbeTix.cRxCK_SummaryData.GetCompanyJobLines(pay)
            ' Job lines for 1099 records come from GetCompanyJobLines. The table follows the same
            ' eight-column hours rule as the payroll job table.
            If jobLines.Count > 0 Then

                ' Column Headers
                sb.Append(tableTag)
                sb.Append("<TR>" & lineEnd)
                sb.Append(cell12 & "<B><U>Job Code</U></B></TD>" & lineEnd)
                sb.Append(cell12 & "<B><U>Class</U></B></TD>" & lineEnd)
                sb.Append(cell12 & "<B><U>Category</U></B></TD>" & lineEnd)
                sb.Append(cell12 & "<B><U>Income</U></B></TD>" & lineEnd)

                text = Trim(pay.HoursMap)
                hasHours = (text <> "")
                ' If we have an hour map, print it; otherwise print amount in first column
                If hasHours Then
                    sb.Append(cell12Right & "<B><U>" & text & "</U></B></TD>" & lineEnd)
                    sb.Append(cell12Right & "<B><U>Rate</U></B></TD>" & lineEnd)
                    sb.Append(cell12Right & "<B><U>Amount</U></B></TD>" & lineEnd)
                Else
                    sb.Append(cell12Right & "<B><U>Amount</U></B></TD>" & lineEnd)
                    sb.Append(cell12Right & "</TD>" & lineEnd)
                    sb.Append(cell12Right & "</TD>" & lineEnd)
                End If
                sb.Append("</TR>" & lineEnd)

                ' Itemize Job Code Data
                For Each jobLine In jobLines
                    sb.Append("<TR>" & lineEnd)
                    sb.Append(cell12 & FixHtml(jobLine.J1Abbreviation) & "</TD>" & lineEnd)
                    sb.Append(cell12 & FixHtml(jobLine.J2Abbreviation) & "</TD>" & lineEnd)
                    sb.Append(cell12 & FixHtml(jobLine.J3Abbreviation) & "</TD>" & lineEnd)
                    sb.Append(cell12 & FixHtml(jobLine.IncomeAbbreviation) & "</TD>" & lineEnd)

                    If hasHours Then
                        sb.Append(cell12Right & jobLine.Hours & "</TD>" & lineEnd)
                        sb.Append(cell12Right & jobLine.Rate & "</TD>" & lineEnd)
                        sb.Append(cell12Right & jobLine.Amount & "</TD>" & lineEnd)
                    Else
                        sb.Append(cell12Right & jobLine.Amount & "</TD>" & lineEnd)
                        sb.Append(cell12Right & "</TD>" & lineEnd)
                        sb.Append(cell12Right & "</TD>" & lineEnd)
                    End If

                    sb.Append("</TR>" & lineEnd)
                Next

                sb.Append("</TABLE>" & lineEnd)
                sb.Append("<BR>" & lineEnd)

            End If
        End If

        ' write each compensation type, taxes and deductions, and the check amount

        ' Set up table format
        sb.Append(tableTag)

        ' Add header row
        sb.Append("<TR>" & lineEnd)
        sb.Append(cell30 & "<B><U>Compensation</U></B></TD>" & lineEnd)

        ' Compensation columns follow the same hours rule as the payroll income table.
        text = pay.HoursMap
        hasHours = (text <> "")
        If hasHours Then
            sb.Append(cell15Right & "<B><U>" & pay.HoursMap & "</U></B></TD>" & lineEnd)
            sb.Append(cell15Right & "<B><U>Rate</U></B></TD>" & lineEnd)
            sb.Append(cell15Right & "<B><U>Amount</U></B></TD>" & lineEnd)
            sb.Append(cell15Right & "<B><U>Year-to-Date</U></B></TD>" & lineEnd)
        Else
            sb.Append(cell15Right & "<B><U>Amount</U></B></TD>" & lineEnd)
            sb.Append(cell15Right & "<B><U>Year-to-Date</U></B></TD>" & lineEnd)
            sb.Append(cell15Right & "</TD>" & lineEnd)
            sb.Append(cell15Right & "</TD>" & lineEnd)
        End If
        sb.Append("</TR>" & lineEnd)

        ' Add compensation amounts
        For Each compLine In RenbeTix.cRxCK_SummaryData.GetCompanyCompLines(pay)
            ' One row is written per compensation line for this record, with a trailing blank
            ' cell.
            sb.Append("<TR>" & lineEnd)
            sb.Append(cell30 & compLine.Title & "</TD>" & lineEnd)

            If hasHours Then
                sb.Append(cell15Right & compLine.Hours & "</TD>" & lineEnd)
                sb.Append(cell15Right & compLine.Rate & "</TD>" & lineEnd)
                sb.Append(cell15Right & compLine.Amount & "</TD>" & lineEnd)
                sb.Append(cell15Right & compLine.AmountYTD & "</TD>" & lineEnd)
            Else
                sb.Append(cell15Right & compLine.Amount & "</TD>" & lineEnd)
                sb.Append(cell15Right & compLine.AmountYTD & "</TD>" & lineEnd)
                sb.Append(cell15Right & "</TD>" & lineEnd)
                sb.Append(cell15Right & "</TD>" & lineEnd)
            End If

            sb.Append(cell10 & " </TD>" & lineEnd)
            sb.Append("</TR>" & lineEnd)
        Next

        sb.Append("</TABLE>" & lineEnd)
        sb.Append("<BR>" & lineEnd)

        ' Set up table format
        taxLines = RenbeTix.cRxCK_SummaryData.GetCompanyTaxLines(pay)
        ' The tax table is written only when GetCompanyTaxLines returns two or more lines. With
        ' none or one line, the whole section is left out.
        If taxLines.Count > 1 Then

            sb.Append(tableTag)

            ' Add header row
            sb.Append("<TR>" & lineEnd)
            sb.Append(cell30 & "<B><U>Taxes and Deductions</U></B></TD>" & lineEnd)
            sb.Append(cell15Right & "<B><U>Amount</U></B></TD>" & lineEnd)
            sb.Append(cell15Right & "<B><U>Year-to-Date</U></B></TD>" & lineEnd)
            sb.Append("</TR>" & lineEnd)

            ' Add tax amounts
            For Each taxLine In taxLines
                sb.Append("<TR>" & lineEnd)
                sb.Append(cell30 & taxLine.Title & "</TD>" & lineEnd)
                sb.Append(cell15Right & taxLine.Amount & "</TD>" & lineEnd)
                sb.Append(cell15Right & taxLine.AmountYTD & "</TD>" & lineEnd)
                sb.Append(cell15Right & " </TD>" & lineEnd)
                sb.Append(cell15Right & " </TD>" & lineEnd)
                sb.Append(cell10 & " </TD>" & lineEnd)
                sb.Append("</TR>" & lineEnd)
            Next

            sb.Append("</TABLE>" & lineEnd)
            sb.Append("<BR>" & lineEnd)
        End If

        ' Set up table format
        sb.Append(tableTag)

        ' Add header row
        sb.Append("<TR>" & lineEnd)
        sb.Append(cell30 & "<B><U>Payment</U></B></TD>" & lineEnd)
        sb.Append(cell15Right & "<B><U>Number</U></B></TD>" & lineEnd)
        sb.Append(cell15Right & "<B><U>Amount</U></B></TD>" & lineEnd)
        sb.Append("</TR>" & lineEnd)

        ' Add payment amounts
        For Each payLine In RenbeTix.cRxCK_SummaryData.GetForm1099PayLines(pay)
            ' Payment lines for 1099 records come from GetForm1099PayLines and use the same three
            ' columns as the payroll payments.
            sb.Append("<TR>" & lineEnd)
            sb.Append(cell30 & payLine.Title & "</TD>" & lineEnd)
            sb.Append(cell15Right & payLine.Number & "</TD>" & lineEnd)
            sb.Append(cell15Right & payLine.Amount & "</TD>" & lineEnd)
            sb.Append(cell15Right & " </TD>" & lineEnd)
            sb.Append(cell15Right & " </TD>" & lineEnd)
            sb.Append(cell10 & " </TD>" & lineEnd)
            sb.Append("</TR>" & lineEnd)
        Next

        sb.Append("</TABLE>" & lineEnd)
        sb.Append("<BR>" & lineEnd)

        'Memo
        If AppState.Session2.CompanyFormats.GetSetting("Summary Options", "Form 1099 Include Memo", "0") Then

            ' Get setting option
            Select Case CInt(AppState.Session2.CompanyFormats.GetSetting("Check Options", "Form 1099 Memo Option", "0"))
                ' The same memo options as in the payroll body, but option 1 uses the Form 1099
                ' memo text and option 2 uses the recipient's CkMemo.
                Case 0 : text = ""
                Case 1 : text = AppState.Session2.CompanyFormats.GetSetting("Check Options", _
                   "Form 1099 Memo Text", "")
                Case 2 : text = payee.CkMemo
                Case 3 : text = Format(pay.BeginDate, AppState.Session2.CompanyFormats.DateFormat) & _
                  " - " & Format(pay.EndDate, AppState.Session2.CompanyFormats.DateFormat)
            End Select

            ' Write memo
            If text.Length > 0 Then
                sb.Append(tableTag)
                sb.Append("<TR>" & lineEnd)
                sb.Append(cell50 & "<B><U>Memo</U></B></TD>" & lineEnd)
                sb.Append("</TR>" & lineEnd)

                sb.Append("<TR>" & lineEnd)
                sb.Append(cell50 & text & "</TD>" & lineEnd)
                sb.Append("</TR>" & lineEnd)
                sb.Append("</TABLE>" & lineEnd)
                sb.Append("<BR>" & lineEnd)
            End If
        End If

        'Message
        If AppState.Session2.CompanyFormats.GetSetting("Summary Options", _
          "Form 1099 Include Message", "0") Then
            ' Get setting option
            Select Case CInt(AppState.Session2.CompanyFormats.GetSetting("Check Options", _
               "Form 1099 Message Option", "0"))
                ' The same message options as in the payroll body, but the lookups use the
                ' Form1099 family and option 2 uses the recipient's notes.
                Case 0 : text = ""
                Case 1 : text = CheckXmlBuilder.LookupCheckMessage(Support.cEnum.CkFamily.Form1099, 0)
                Case 2 : text = payee.Notes
                Case 3 : text = CheckXmlBuilder.LoadCheckMessageFile(Support.cEnum.CkFamily.Form1099, 0, "")
            End Select

            ' Write message
            If text.Length > 0 Then

                ' Format Text
                text = text.Replace(vbCrLf, "<br>")

                ' Line breaks were converted just above, as in the payroll note.
                sb.Append(tableTag)
                sb.Append("<TR>" & lineEnd)
                sb.Append(cell50 & "<B><U>Note</U></B></TD>" & lineEnd)
                sb.Append("</TR>" & lineEnd)

                sb.Append("<TR>" & lineEnd)
                sb.Append(cell50 & text & "</TD>" & lineEnd)
                sb.Append("</TR>" & lineEnd)
                sb.Append("</TABLE>" & lineEnd)
                sb.Append("<BR>" & lineEnd)
            End If
        End If

        ' Set up footers
        sb.Append("</BODY>" & lineEnd)
        sb.Append("</HTML>" & lineEnd)

        Return (sb.ToString)

    End Function

    ''' <summary>
    ''' Builds the body for a tax deposit or deduction payment. It writes the company block, a payee
    ''' block from the payee record, a legend with the date and one reference, the deposit title,
    ''' its line items and total, then an optional memo and note. It has no identifier rows or job
    ''' tables. Its memo and message options come from the payee record, though company settings
    ''' still switch those sections on.
    ''' </summary>
    Private Shared Function BuildPaymentBody(ByVal deposit As TaxDeposit, ByVal dpo As DpoRecord) As String
        Dim lineEnd As String
        Dim i As Integer
        Dim lineItem As PaymentLine
        Dim cell50, cell33, cell3, cell30, cell15Right, cell52 As String
        Dim lines() As String = New String(8) {}
        Dim cell20, cell80, tableTag As String
        Dim sb As System.Text.StringBuilder
        Dim quote As String
        Dim text As String = ""
        quote = """"

        ' The same line ending rule as the other two builders.
        If AppState.Session2.SettingsStore.GetSetting("Email", "HTML Formatting", "1") Then
            lineEnd = vbCr
        Else
            lineEnd = ""
        End If

        tableTag = "<TABLE BORDER=" & quote & "1" & quote & " CELLPADDING=" & quote & "0" & _
         quote & " CELLSPACING=" & quote & "0" & quote & " STYLE=" & quote & "border-collapse: collapse; border-width: 0" & quote & " BORDERCOLOR=" & _
         quote & "#111111" & quote & " WIDTH=" & quote & "100%" & quote & _
         " ID=" & quote & " AutoNumber1" & quote & ">" & lineEnd
        cell50 = "<TD WIDTH=" & quote & "50%" & quote & " STYLE=" & quote & "border-style: none; border-width: medium" & quote & ">"
        cell20 = "<TD WIDTH=" & quote & "20%" & quote & " STYLE=" & quote & "border-style: none; border-width: medium" & quote & ">"
        cell80 = "<TD WIDTH=" & quote & "80%" & quote & " STYLE=" & quote & "border-style: none; border-width: medium" & quote & ">"
        cell33 = "<TD WIDTH=" & quote & "33%" & quote & " STYLE=" & quote & "border-style: none; border-width: medium" & quote & ">"
        cell3 = "<TD WIDTH=" & quote & "3%" & quote & " STYLE=" & quote & "border-style: none; border-width: medium" & quote & ">"
        cell30 = "<TD WIDTH=" & quote & "30%" & quote & " STYLE=" & quote & "border-style: none; border-width: medium" & quote & ">"
        cell15Right = "<TD WIDTH=" & quote & "15%" & quote & " ALIGN=" & quote & "right" & quote & " STYLE=" & quote & "border-style: none; border-width: medium" & quote & ">"
        cell52 = "<TD WIDTH=" & quote & "52%" & quote & " STYLE=" & quote & "border-style: none; border-width: medium" & quote & ">"

        ' Set up headers
        sb = New System.Text.StringBuilder("<HTML>" & lineEnd & "<HEAD><TITLE>Payroll Summary</TITLE><HEAD>" & lineEnd & "<BODY>" & lineEnd & tableTag)

        ' Company information
        sb.Append("<TR>" & lineEnd)
        sb.Append(cell50 & FixHtml(AppState.Session2.CompanyFormats.Name) & "</TD>" & lineEnd)
        sb.Append("</TR>" & lineEnd)
        lines = AppState.Session2.CompanyFormats.Address.Lines
        For i = 0 To lines.GetUpperBound(0)
            sb.Append("<TR>" & lineEnd)
            sb.Append(cell50 & FixHtml(lines(i)) & "</TD>" & lineEnd)
            sb.Append("</TR>" & lineEnd)
        Next
        sb.Append("</TABLE>" & lineEnd)
        sb.Append("<BR>" & lineEnd)

        ' Payee information
        sb.Append(tableTag)
        sb.Append("<TR>" & lineEnd)
        ' The payee name and address lines are escaped and set in bold, and this block has no
        ' identifier column.
        sb.Append(cell50 & "<B>" & FixHtml(dpo.Payee) & "<B></TD>" & lineEnd)
        sb.Append("</TR>" & lineEnd)
        lines = dpo.Address.Lines
        For i = 0 To lines.GetUpperBound(0)
            sb.Append("<TR>" & lineEnd)
            sb.Append(cell50 & "<B>" & FixHtml(lines(i)) & "</B></TD>" & lineEnd)
            sb.Append("</TR>" & lineEnd)
        Next
        sb.Append("</TABLE>" & lineEnd)
        sb.Append("<BR>" & lineEnd)

        ' Legend
        sb.Append(tableTag)
        sb.Append("<TR>" & lineEnd)
        sb.Append(cell20 & "Date: </TD>" & lineEnd)
        sb.Append(cell80 & Format(deposit.DateOfPayment, AppState.Session2.CompanyFormats.DateFormat) & "</TD>" & lineEnd)
        sb.Append("</TR>" & lineEnd)
        ' The legend shows one reference: the direct deposit account when direct deposit is
        ' active, otherwise the EFTPS reference when EFTPS is active, otherwise a check number
        ' line.
        If deposit.DDIsActive Then
            sb.Append("<TR>" & lineEnd)
            sb.Append(cell20 & "Direct Deposit Acct: </TD>" & lineEnd)
            sb.Append(cell80 & dpo.DDAccount & "</TD>" & lineEnd)
            sb.Append("</TR>" & lineEnd)
        ElseIf deposit.EFTPSIsActive Then
            sb.Append("<TR>" & lineEnd)
            sb.Append(cell20 & "EFTPS Reference: </TD>" & lineEnd)
            sb.Append(cell80 & deposit.EFTPSNumber & "</TD>" & lineEnd)
            sb.Append("</TR>" & lineEnd)
        Else
            ' A check number of -1 is shown as "None", and -2 shows the EFTPS number. Any other
            ' value is shown as digits, including a number EmailCheck has just assigned.
            If deposit.CheckNumber = -1 Then
                text = "None"
            ElseIf deposit.CheckNumber = -2 Then
                text = deposit.EFTPSNumber
            Else
                text = CStr(deposit.CheckNumber)
            End If

            sb.Append("<TR>" & lineEnd)
            sb.Append(cell20 & "Check Number: </TD>" & lineEnd)
            sb.Append(cell80 & text & "</TD>" & lineEnd)
            sb.Append("</TR>" & lineEnd)
        End If
        sb.Append("</TABLE>" & lineEnd)
        sb.Append("<BR>" & lineEnd)
        sb.Append(tableTag)
        sb.Append("<TR>" & lineEnd)
        ' A separate one-row table carries the deposit title above the line items.
        sb.Append(cell33 & deposit.Title & "</TD>" & lineEnd)
        sb.Append(cell15Right & "</TD>" & lineEnd)
        sb.Append(cell52 & "</TD>" & lineEnd)
        sb.Append("</TR>" & lineEnd)
        sb.Append("</TABLE>" & lineEnd)

        sb.Append(tableTag)

        ' Summary of Payment
        For Each lineItem In deposit.LineAL
            ' Lines with a zero amount are left out unless ReportIfZero is set. Amounts are shown
            ' with two decimals, so 12.5 prints as 12.50.
            If lineItem.Amount <> 0 Or lineItem.ReportIfZero Then
                sb.Append("<TR>" & lineEnd)
                sb.Append(cell3 & "</TD>" & lineEnd)
                sb.Append(cell30 & lineItem.Title & "</TD>" & lineEnd)
                sb.Append(cell15Right & Format(lineItem.Amount, "0.00") & "</TD>" & lineEnd)
                sb.Append(cell52 & "</TD>" & lineEnd)
                sb.Append("</TR>" & lineEnd)
            End If
        Next
        sb.Append("</TABLE>" & lineEnd)

        sb.Append(tableTag)
        sb.Append("<TR>" & lineEnd)
        sb.Append(cell33 & "Total</TD>" & lineEnd)
        ' The total is the deposit's PaymentAmount, formatted the same way. It is not summed from
        ' the lines written above.
        sb.Append(cell15Right & Format(deposit.PaymentAmount, "0.00") & "</TD>" & lineEnd)
        sb.Append(cell52 & "</TD>" & lineEnd)
        sb.Append("</TR>" & lineEnd)
        sb.Append("</TABLE>" & lineEnd)
        sb.Append("<BR>" & lineEnd)

        'Memo
        If AppState.Session2.CompanyFormats.GetSetting("Summary Options", "Payment Include Memo", "0") Then
            ' Memo sources from the payee record: 0 none; 1 its own check memo; 2 the company's
            ' Federal EIN; 3 and 4 the value clsCoState.GetAccountUI returns for CheckMemoUI or
            ' CheckMemoWH. An empty result writes no memo table.
            Select Case dpo.CheckMemoOption
                Case 0 : text = ""
                Case 1 : text = dpo.CheckMemo
                Case 2 : text = AppState.Session2.CompanyFormats.GetSetting("Federal", "EIN", "")
                Case 3 : text = RenbeTix.clsCoState.GetAccountUI(dpo.CheckMemoUI)
                Case 4 : text = RenbeTix.clsCoState.GetAccountUI(dpo.CheckMemoWH)
            End Select
            'Write data
            If text.Length > 0 Then
                sb.Append(tableTag)
                sb.Append("<TR>" & lineEnd)
                sb.Append(cell20 & "Memo: </TD>" & lineEnd)
                sb.Append(cell80 & text & "</TD>" & lineEnd)
                sb.Append("</TR>" & lineEnd)
                sb.Append("</TABLE>" & lineEnd)
                sb.Append("<BR>" & lineEnd)
            End If
        End If

        'Message
        If AppState.Session2.CompanyFormats.GetSetting("Summary Options", "Payment Include Message", "0") Then
            ' Get setting option
            Select Case dpo.MsgOption
                ' This section is switched on by the "Payment Include Message" setting, as the memo
                ' above is by "Payment Include Memo". Option 1 picks the deposit or payment message
                ' by the payee's tax or deduction kind. Option 2 always loads the file under the
                ' Payment family.
                Case 0 : text = ""
                Case 1 : If dpo.TaxDed = Support.cEnum.TaxDeductionKind.Tax Then
                        text = CheckXmlBuilder.LookupCheckMessage(Support.cEnum.CkFamily.Deposit, dpo.Id)
                    Else
                        text = CheckXmlBuilder.LookupCheckMessage(Support.cEnum.CkFamily.Payment, dpo.Id)
                    End If
                ' Option 2 passes the payee's Id and MsgFile, where the payroll and 1099 bodies
                ' pass 0 and an empty string.
                Case 2 : text = CheckXmlBuilder.LoadCheckMessageFile(Support.cEnum.CkFamily.Payment, dpo.Id, dpo.MsgFile)
            End Select

            ' As in the other builders, CRLF pairs become <br> before the note is written, and an
            ' empty message writes no note table.
            If text.Length > 0 Then
                ' Format Text
                text = text.Replace(vbCrLf, "<br>")

                ' Write data
                sb.Append(tableTag)
                sb.Append("<TR>" & lineEnd)
                sb.Append(cell50 & "<B><U>Note</U></B></TD>" & lineEnd)
                sb.Append("</TR>" & lineEnd)

                sb.Append("<TR>" & lineEnd)
                sb.Append(cell50 & text & "</TD>" & lineEnd)
                sb.Append("</TR>" & lineEnd)
                sb.Append("</TABLE>" & lineEnd)
                sb.Append("<BR>" & lineEnd)
            End If
        End If

        ' Set up footers
        sb.Append("</BODY>" & lineEnd)
        sb.Append("</HTML>" & lineEnd)

        ' The returned string becomes the message body for both the deposit and the payment
        ' family.
        Return (sb.ToString)

    End Function

End Class
End Namespace
