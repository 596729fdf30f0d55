#Region " Imports "

Imports RenbeTix
Imports RenbeTix.Support
Imports RenbeTix.Support.cEnum
Imports RenbeTix.Check

#End Region

Namespace Reports
Friend Class CheckSelectionForm

#Region " Enums "

    Private Enum ppCheckOrSummary

        Check = 1
        Summary = 2
        Email = 3

    End Enum

#End Region

#Region " Class Level Variables "

    ''' <summary>
    ''' mCkAct is set by LoadCkAct and stays Nothing until the form first becomes visible.
    ''' </summary>
    Private mCkAct As cCkAct
    Private mIsZero As Boolean
    Private mIsNegative As Boolean
    Private mCkFamily As CkFamily
    Private mIdRecord As Integer
    ''' <summary>
    ''' Set only by OkTOPrint.
    ''' </summary>
    Private mCkNumber As Integer
    Private WithEvents erp As New System.Windows.Forms.ErrorProvider

#End Region

#Region " Constructors "

    ''' <summary>
    ''' family and id name the record whose check this form handles. The check and summary options
    ''' buttons are shown only for Payroll and Tips.
    ''' </summary>
    Friend Sub New(ByVal family As CkFamily, ByVal id As Integer)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        'Make this a child of the primary mdi form.
        Me.MdiParent = AppState.Session.fPrimary

        ' Add any initialization after the InitializeComponent() call.

        ' values passed in contain the check family and record number whose check we are going to print.
        Me.mCkFamily = family
        Me.mIdRecord = id

        ' if this is a paycheck then you can alter options so show the options button for checks and summaries
        Select Case Me.mCkFamily

            Case CkFamily.Payroll, CkFamily.Tips
                Me.btnCheckOptions.Visible = True
                Me.btnSummaryOptions.Visible = True
            Case Else
                Me.btnCheckOptions.Visible = False
                Me.btnSummaryOptions.Visible = False

        End Select


    End Sub

#End Region

#Region " Form Level Constraints "

#Region " Buttons "

    Private Sub CloseButtonClicked(ByVal sender As Object, _
            ByVal e As EventArgs) Handles btnClose.Click

        Me.Close()

    End Sub
    Private Sub AcCkActModClicked(ByVal sender As Object, _
                ByVal e As EventArgs) Handles btnAccount.Click

        ' Create new instance of ChangeCheck Account for and tell Account Module to create a new Checking Account

        Dim ca As New RenbeTix.frmCkActMod(Me.mCkAct)

        ' The account title and next number are refreshed from mCkAct only when the dialog returns
        ' OK.
        If ca.ShowDialog(Me) = DialogResult.OK Then

            ' if this cancheck account then get the next check number for this employer
            Me.txtAccount.Text = Me.mCkAct.Title
            ' The next number is one past the last. For example, a last number of 1040 shows 1041.
            Me.txtNumber.Text = CStr(Me.mCkAct.LastCheckNumber + 1)

        End If

    End Sub

    Private Sub CheckOrSummary_HelpButtonClicked(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHelp.Click

        ShowHelp()

    End Sub

    Private Sub CheckOrSummary_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) _
        Handles Me.HelpRequested

        ' Marking the event handled keeps the help request from passing on to the parent controls.
        hlpevent.Handled = True
        ShowHelp()


    End Sub

    Private Sub ShowHelp()

        cGen.ShowHelpTopic(AppState.MainForm, "CkSelOne")

    End Sub


    Private Sub CheckDisplayButtonClicked(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCheckDisplay.Click

        Dim fSt As frmCkSelStyle
        Dim ck As CheckXmlBuilder
        Dim mb As String

        ' A zero amount is allowed only when option bit 4 is set, and a negative amount only when
        ' bit 5 is set. A positive amount skips both tests.
        If Me.mIsZero Then

            If Not cGen.BitCheck(Me.mCkAct.Options, 4) Then

                mb = "The amount of this check is zero. The option to generate " & _
                    "checks with zero amounts has not been selected in this account's setup" & _
                    " so you cannot display or print this check."
                MessageBox.Show(mb, "Zero Amount Check", _
                    MessageBoxButtons.OK, _
                    MessageBoxIcon.Warning)

                Exit Sub

            End If

        ElseIf Me.mIsNegative Then

            If Not cGen.BitCheck(Me.mCkAct.Options, 5) Then

                mb = "The amount of this check is negative. The option to generate " & _
                    "checks with negative amounts has not been selected in this account's setup" & _
                    " so you cannot display or print this check."
                MessageBox.Show(mb, "Zero Amount Check", _
                    MessageBoxButtons.OK, _
                    MessageBoxIcon.Warning)

                Exit Sub

            End If

        End If

        ' An IdCkStyle of 0 means no check style is set. The user must pick one in the style
        ' dialog, and anything other than OK stops here.
        If Me.mCkAct.IdCkStyle = 0 Then

            ' if no package peferences set then select one
            fSt = New frmCkSelStyle(Me.mCkAct)
            fSt.ShowDialog()

            ' if no style was chosen from StyleSeletion then don't print
            If fSt.DialogResult <> DialogResult.OK Then
                Exit Sub
            End If

        End If

        ' OkTOPrint saves the account's last check number as a side effect, so it runs only after
        ' the zero, negative and style checks have passed. A refused check therefore leaves the
        ' account's number as it was.
        If Not Me.OkTOPrint Then
            Exit Sub
        End If

        Dim l As New List(Of CheckXmlBuilder.CkType)
        Dim t As CheckXmlBuilder.CkType

        t = New CheckXmlBuilder.CkType
        t.IdRecord = Me.mIdRecord
        t.Family = Me.mCkFamily

        l.Add(t)

        ' This form is pushed before the check is built, and it is popped when this form closes.
        AppState.Session.FormStack.Push(Me)
        ' mCkNumber holds the number that OkTOPrint just read from txtNumber.
        ck = New CheckXmlBuilder(Me.mCkAct, Me.mCkNumber)
        ck.StartChecks(l)

    End Sub
    Private Sub CheckPrintButtonClicked(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCheckPrint.Click


        Dim fSt As frmCkSelStyle
        Dim ck As CheckXmlBuilder
        Dim mb As String

        If Me.mIsZero Then

            If Not cGen.BitCheck(Me.mCkAct.Options, 4) Then

                mb = "The amount of this check is zero.  The option to generate " & _
                    "checks with zero amounts has not been selected in this checking account's setup" & _
                    " so you cannot display or print this check."
                MessageBox.Show(mb, "Zero Amount Check", _
                    MessageBoxButtons.OK, _
                    MessageBoxIcon.Warning)

                Exit Sub

            End If

        ElseIf Me.mIsNegative Then

            If Not cGen.BitCheck(Me.mCkAct.Options, 5) Then

                mb = "The amount of this check is negative.  The option to generate " & _
                    "checks with negative amounts has not been selected in this checking account's setup" & _
                    " so you cannot display or print this check."
                MessageBox.Show(mb, "Zero Amount Check", _
                    MessageBoxButtons.OK, _
                    MessageBoxIcon.Warning)

                Exit Sub

            End If

        End If

        If Me.mCkAct.IdCkStyle = 0 Then

            ' if no package peferences set then select one
            fSt = New frmCkSelStyle(Me.mCkAct)
            fSt.ShowDialog()

            ' if no style was chosen from StyleSeletion then don't print
            If fSt.DialogResult <> DialogResult.OK Then
                Exit Sub
            End If

        End If

        If Not Me.OkTOPrint Then
            Exit Sub
        End If

        Dim l As New List(Of CheckXmlBuilder.CkType)
        Dim t As CheckXmlBuilder.CkType

        t = New CheckXmlBuilder.CkType
        t.IdRecord = Me.mIdRecord
        t.Family = Me.mCkFamily

        l.Add(t)


        ' After printing, the box shows LastCheckNumber + 1 and the form closes.
        ck = New CheckXmlBuilder(Me.mCkAct, Me.mCkNumber)
        ck.PrintChecks(l)

        ' increment next checknumber
        Me.txtNumber.Text = CStr(Me.mCkAct.LastCheckNumber + 1)

        Me.Close()

    End Sub
    Private Sub CheckPostButtonClicked(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCheckPost.Click

        Dim fSt As frmCkSelStyle
        Dim ck As CheckXmlBuilder
        Dim mb As String

        If Me.mIsZero Then

            If Not cGen.BitCheck(Me.mCkAct.Options, 4) Then

                mb = "The amount of this check is zero.  The option to generate " & _
                    "checks with zero amounts has not been selected in this checking account's setup" & _
                    " so you cannot display or print this check."
                MessageBox.Show(mb, "Zero Amount Check", _
                    MessageBoxButtons.OK, _
                    MessageBoxIcon.Warning)

                Exit Sub

            End If

        ElseIf Me.mIsNegative Then

            If Not cGen.BitCheck(Me.mCkAct.Options, 5) Then

                mb = "The amount of this check is negative.  The option to generate " & _
                    "checks with negative amounts has not been selected in this checking account's setup" & _
                    " so you cannot display or print this check."
                MessageBox.Show(mb, "Zero Amount Check", _
                    MessageBoxButtons.OK, _
                    MessageBoxIcon.Warning)

                Exit Sub

            End If

        End If

        If Me.mCkAct.IdCkStyle = 0 Then

            ' if no package peferences set then select one
            fSt = New frmCkSelStyle(Me.mCkAct)
            fSt.ShowDialog()

            ' if no style was chosen from StyleSeletion then don't print
            If fSt.DialogResult <> DialogResult.OK Then
                Exit Sub
            End If

        End If

        If Not Me.OkTOPrint Then
            Exit Sub
        End If

        Dim l As New List(Of CheckXmlBuilder.CkType)
        ' Posting builds the check from mCkNumber, which OkTOPrint has just read from the box.
        Dim t As CheckXmlBuilder.CkType

        t = New CheckXmlBuilder.CkType
        t.IdRecord = Me.mIdRecord
        t.Family = Me.mCkFamily

        l.Add(t)


        ck = New CheckXmlBuilder(Me.mCkAct, Me.mCkNumber)

        ck.SetChecksAndPost(l)

    End Sub
    Private Sub CheckOptionsButtonClicked(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCheckOptions.Click

        Dim mode As ProgramMode
        Dim pf As frmCkOptionsChecks
        Select Case Me.mCkFamily
            Case CkFamily.Payroll
                mode = ProgramMode.Payroll
            Case CkFamily.Tips
                mode = ProgramMode.Tips
            Case Else
                mode = ProgramMode.General
        End Select

        pf = New frmCkOptionsChecks(mode, Me.mCkAct.IdCkStyle)
        ' After the dialog closes, the account is reread from the database by Id, so changed
        ' options and the last check number apply to later buttons.
        pf.ShowDialog()

        ' reget this check account because options may have changed, 
        ' pass back note original was passed back as a reference to
        ' this Checking Acct
        Me.mCkAct = New cCkAct(AppState.Company.Connection, Me.mCkAct.Id)

        ' increment next checknumber
        Me.txtNumber.Text = CStr(Me.mCkAct.LastCheckNumber + 1)


    End Sub

    Private Sub SummaryDisplayButtonClicked(ByVal sender As Object, _
             ByVal e As System.EventArgs) Handles btnSummaryDisplay.Click

        Dim l As New List(Of CheckXmlBuilder.CkType)
        Dim t As CheckXmlBuilder.CkType

        t = New CheckXmlBuilder.CkType
        t.IdRecord = Me.mIdRecord
        t.Family = Me.mCkFamily

        l.Add(t)

        ' A valid number is required when either the print or the email numbering setting is on. A
        ' missing setting defaults to "0", which CBool reads as False. Or evaluates both lookups.
        If CBool(AppState.Company.GetSetting("Summary Options", _
                            "Assign Numbers", "0")) = True Or _
           CBool(AppState.Company.GetSetting("Summary Options", _
                            "Assign Numbers Email", "0")) = True Then

            If Not Me.OkTOPrint Then

                ' The error mark stays on txtNumber until its text changes, when CkNumberChanged
                ' clears it.
                Me.erp.SetError(Me.txtNumber, "Enter Number")
                Me.txtNumber.Focus()
                Exit Sub

            End If

        End If

        AppState.Session.FormStack.Push(Me)
        Dim sum As New CheckSummaryPrinter(Me.mCkAct)
        sum.LoadChecks(l)


    End Sub
    Private Sub SummaryPrintButtonClicked(ByVal sender As Object, _
             ByVal e As System.EventArgs) Handles btnSummaryPrint.Click


        Dim l As New List(Of CheckXmlBuilder.CkType)
        Dim t As CheckXmlBuilder.CkType

        t = New CheckXmlBuilder.CkType
        t.IdRecord = Me.mIdRecord
        t.Family = Me.mCkFamily

        l.Add(t)

        ' Only the "Assign Numbers" setting requires a number before printing summaries.
        If CBool(AppState.Company.GetSetting("Summary Options", _
                           "Assign Numbers", "0")) = True Then

            If Not Me.OkTOPrint Then
                Me.erp.SetError(Me.txtNumber, "Enter Number")
                Me.txtNumber.Focus()
                Exit Sub
            End If

        End If

        Dim sum As New CheckSummaryPrinter(Me.mCkAct)
        sum.PrintAll(l)


        ' reload and set the next checknumber
        Me.LoadCkAct()
        Me.DecrementNextCheckNO()

        Me.Close()

    End Sub
    Private Sub SummaryPostButtonClicked(ByVal sender As Object, _
             ByVal e As System.EventArgs) Handles btnSummaryPost.Click

        Dim l As New List(Of CheckXmlBuilder.CkType)
        Dim t As CheckXmlBuilder.CkType

        t = New CheckXmlBuilder.CkType
        t.IdRecord = Me.mIdRecord
        t.Family = Me.mCkFamily

        l.Add(t)

        ' Posting summaries uses its own setting, "Assign Numbers Post", to decide whether a
        ' number is required.
        If CBool(AppState.Company.GetSetting("Summary Options", _
                         "Assign Numbers Post", "0")) = True Then

            If Not Me.OkTOPrint Then
                Me.erp.SetError(Me.txtNumber, "Enter Number")
                Me.txtNumber.Focus()
                Exit Sub
            End If

        End If

        Dim sum As New CheckSummaryPrinter(Me.mCkAct)
        sum.PostAll(l)

        ' reload and set the next checknumber
        Me.LoadCkAct()
        Me.DecrementNextCheckNO()

    End Sub
    Private Sub SummaryEmailButtonClicked(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSummaryEmail.Click

        Dim l As New List(Of CheckXmlBuilder.CkType)
        Dim t As CheckXmlBuilder.CkType

        t = New CheckXmlBuilder.CkType
        t.IdRecord = Me.mIdRecord
        t.Family = Me.mCkFamily

        l.Add(t)

        If CBool(AppState.Company.GetSetting("Summary Options", _
                            "Assign Numbers Email", "0")) Then

            If Not Me.OkTOPrint Then
                Me.erp.SetError(Me.txtNumber, "Enter Number")
                Me.txtNumber.Focus()
                Exit Sub
            End If

        End If

        AppState.Session.FormStack.Push(Me)
        Dim sum As New CheckEmailer(Me.mCkAct)

        ' Afterwards the box shows the account's last check number plus one.
        sum.SendChecks(0, l, False)

        ' increment next checknumber
        Me.txtNumber.Text = CStr(Me.mCkAct.LastCheckNumber + 1)

    End Sub
    Private Sub SummaryOptionsButtonClicked(ByVal sender As Object, _
            ByVal e As System.EventArgs) Handles btnSummaryOptions.Click

        ' The summary options form always opens in Payroll mode. It is shown modeless, so this
        ' method returns at once, and this form is pushed after Show.
        Dim uf As New frmCkOptionsSummaries(ProgramMode.Payroll, Me.mCkAct)

        uf.MdiParent = AppState.Session.fPrimary
        uf.StartPosition = FormStartPosition.CenterScreen
        uf.Show()

        ' Put present form on the stack

        AppState.Session.FormStack.Push(Me)

    End Sub

#End Region

#End Region

#Region " Methods "

    ''' <summary>
    ''' Validates txtNumber and stores it in mCkNumber, then saves the account's last check number
    ''' as one less than it. For example, entering 1050 saves 1049, so the printed check takes 1050.
    ''' Zero passes the negative test. IsNumeric accepts decimals, which CInt rounds, so 12.6
    ''' becomes 13.
    ''' </summary>
    Private Function OkTOPrint() As Boolean

        If Not IsNumeric(Me.txtNumber.Text) Then
            MessageBox.Show("You must enter a valid number in the 'Next Check No:' field.", _
            "Invalid Check Number", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False
        End If

        Me.mCkNumber = CInt(Me.txtNumber.Text)

        'Negative check numbers are not allowed.
        If Me.mCkNumber < 0 Then
            MessageBox.Show("You must enter a positive number in the 'Next Check No:' field.", _
            "Invalid Check Number", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False
        End If

        ' OK so now set the next available check number to one less than this check because on post
        ' and print this function will be incrementing the next available check number by one.
        ' note that it is assumed that checks will be printed in the order in which they are created.
        Me.mCkAct.LastCheckNumber = Me.mCkNumber - 1
        Me.mCkAct.SaveCheckNumber()

        Return True

    End Function
    ''' <summary>
    ''' When option bit 2 is set, the box shows LastCheckNumber - 1, floored at 0. For example, last
    ''' 1041 shows 1040, two below the usual next number of 1042. Otherwise it shows LastCheckNumber
    ''' + 1.
    ''' </summary>
    Private Sub DecrementNextCheckNO()

        ' show the next available check number as one less than the highest existing check number 

        If cGen.BitCheck(Me.mCkAct.Options, 2) Then

            Dim num As Integer

            ' decrement next check no by 2 since when increment next check number upon post/print will be incremented by 1
            num = Me.mCkAct.LastCheckNumber - 1

            ' but it is not to go below zero
            If num < 0 Then num = 0

            Me.txtNumber.Text = CStr(num)

        Else


            ' for checks created in the check printing procedures and checks created through the check
            ' register, for historical reasons, the next check form must automatically increment the 
            ' next check number by one.

            ' set the next check number increment it by one 
            Me.txtNumber.Text = CStr(Me.mCkAct.LastCheckNumber + 1)

        End If

    End Sub

#End Region

#Region " Events ... Form "


    ''' <summary>
    ''' Pops the entry that the opening form (frmPyMod, frmPaMod, frmPmtMod) pushed, which shows
    ''' it again; the windows that the display, email and options buttons open pop their own.
    ''' </summary>
    Private Sub CheckOrSummary_FormClosed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Closed

        AppState.FormStack.Pop()

    End Sub
    ''' <summary>
    ''' Fills the fields from the record for the form's family and replaces mCkAct with the record's
    ''' checking account. pp is the part paid by paper check. For example, net pay 500.00 with
    ''' direct deposit 350.00 gives an amount of 150.00, and the label shows 350.00.
    ''' </summary>
    Private Overloads Sub LoadCkAct()

        Dim pp As Decimal

        Select Case Me.mCkFamily

            Case CkFamily.Payroll

                Dim pc As New PayCheck(Me.mIdRecord, True)

                Me.txtDate.Text = Format(pc.PayDate, AppState.Company.DateFormat)
                Me.txtPayee.Text = Employee.GetName(pc.IdEm, AppState.Company.NameFormat)
                pp = pc.NetPay - pc.DDAmount
                Me.txtAmount.Text = Format(pp, "0.00")
                ' look up Direct Deposit amount and if non-zero print that too
                If pc.DDAmount > 0 Then
                    Me.DirectDepositLabel.Text = "(Direct Deposit: " & Format(pc.DDAmount, "0.00") & ")"
                Else
                    Me.DirectDepositLabel.Text = ""
                End If


                Me.mCkAct = New cCkAct(AppState.Company.Connection, pc.IdCkAct)

            Case CkFamily.Tips

                Dim pc As New PayRecord(Me.mIdRecord, True)

                Me.txtDate.Text = Format(pc.PayDate, AppState.Company.DateFormat)
                Me.txtPayee.Text = Recipient.GetName(pc.IdRc, AppState.Company.NameFormat)
                pp = pc.NetPay - pc.DDAmount
                Me.txtAmount.Text = Format(pp, "0.00")
                ' look up Direct Deposit amount and if non-zero print that too
                If pc.DDAmount > 0 Then
                    Me.DirectDepositLabel.Text = "(Direct Deposit: " & Format(pc.DDAmount, "0.00") & ")"
                Else
                    Me.DirectDepositLabel.Text = ""
                End If

                Me.mCkAct = New cCkAct(AppState.Company.Connection, pc.IdCkAct)

            Case CkFamily.Employer, CkFamily.Quarterly

                Dim pc As New TaxDeposit(Me.mIdRecord, True)

                Me.txtDate.Text = Format(pc.DateOfPayment, AppState.Company.DateFormat)
                Me.txtPayee.Text = DpoRecord.GetPayeeOrTitle(pc.IdCoDpo)
                ' Direct deposit is tested before EFTPS, so when both are active only the direct
                ' deposit amount is subtracted and shown.
                If pc.DDIsActive Then
                    pp = pc.PaymentAmount - pc.DDAmount
                    Me.DirectDepositLabel.Text = "(Direct Deposit " & Format(pc.DDAmount, "0.00") & ")"
                ElseIf pc.EFTPSIsActive Then
                    pp = pc.PaymentAmount - pc.EFTPSAmount
                    Me.DirectDepositLabel.Text = "(EFTPS " & Format(pc.EFTPSAmount, "0.00") & ")"
                Else
                    pp = pc.PaymentAmount
                    Me.DirectDepositLabel.Text = ""
                End If
                Me.txtAmount.Text = Format(pp, "0.00")
                Me.mCkAct = New cCkAct(AppState.Company.Connection, pc.IdCkAct)


        End Select

        Me.txtAccount.Text = Me.mCkAct.Title

        ' set the next check number increment it by one 
        Me.txtNumber.Text = CStr(Me.mCkAct.LastCheckNumber + 1)
        ' pp sets the zero and negative flags, which can never both be true. The check buttons
        ' refuse such amounts unless the account option allows them.
        If pp = 0 Then
            Me.mIsZero = True
        Else
            Me.mIsZero = False
        End If
        If pp < 0 Then
            Me.mIsNegative = True
        Else
            Me.mIsNegative = False
        End If

    End Sub
    ''' <summary>
    ''' The constructor loads nothing. Account, amounts and flags are loaded here each time the form
    ''' becomes visible, so they are reread whenever it is shown again.
    ''' </summary>
    Private Sub CkActChangedVisibility(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
        If Me.Visible = True Then
            Me.LoadCkAct()
            Me.txtNumber.Text = CStr(Me.mCkAct.LastCheckNumber + 1)
        End If
    End Sub
    Private Sub CkNumberChanged(ByVal sender As Object, _
                ByVal e As System.EventArgs) Handles txtNumber.TextChanged

        Me.erp.SetError(Me.txtNumber, "")

    End Sub

#End Region

End Class
End Namespace
