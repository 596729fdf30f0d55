' Lists the checking account's uncleared payroll checks, payroll direct deposits, Form 1099 checks
' and deposits, and payment records so the user can tick the ones the bank has cleared. On load,
' register_Refresh reads each record type into mlRegister with the shared command object, closing
' each reader before the next query, and copies the rows into RegisterList. summary_Refresh then
' shows the ending, cleared and difference balances. Each tick changes mkCkAct.BalanceCleared
' through ItemCheck. OK writes every row's checked state back to the table its source names, sets
' Balance to BalanceEnd, saves the account, and then either opens the register report or returns
' to the previous form.
Option Strict Off
Option Explicit On 
Imports VB = Microsoft.VisualBasic
Imports System.Data.OleDb
Imports RenbeTix.Support

Namespace RenbeTix
Public Class frmCkReconcileClear

    ''' <summary>
    ''' One register row before it goes into the list; Source picks the table and column that btnOK
    ''' later updates for this Id.
    ''' </summary>
    Private Structure RegisterType
        Dim Source As RenbeTix.Support.cEnum.RegisterSource
        Dim Id As Integer
        Dim Cleared As Boolean
        Dim Number As String
        Dim PayDate As Date
        Dim Payee As String
        Dim Amount As Decimal
        Dim Type As String
    End Structure

    ''' <summary>
    ''' Account being reconciled; its BalanceCleared changes with each tick and it is saved on OK.
    ''' </summary>
    Private mkCkAct As Check.cCkAct
    ''' <summary>
    ''' Rebuilt from scratch on each register_Refresh, then copied into RegisterList, which is what
    ''' btnOK and ItemCheck read.
    ''' </summary>
    Private mlRegister As ArrayList
    ''' <summary>
    ''' When True, OK empties the form stack and runs the register report instead of going back to
    ''' the previous form.
    ''' </summary>
    Private mfClearAndClose As Boolean

    ''' <summary>
    ''' The form is made an MDI child of the main form before the account and close mode are stored.
    ''' </summary>
    Friend Sub New(ByVal cCkAct As Check.cCkAct, ByVal fClearAndClose As Boolean)
        MyBase.New()

        InitializeComponent()

        Me.MdiParent = Reports.AppState.MainForm

        ' Add any initialization after the InitializeComponent() call
        mkCkAct = cCkAct
        mfClearAndClose = fClearAndClose
    End Sub

    Private Sub frmCkReconcileClear_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Me.Text = " Reconcile Checking Account - " & mkCkAct.Title
        ' Centres the form across the main form's width, one pixel from the top; for example, a
        ' 1200-wide main form and an 800-wide form give x = 200.
        Me.Location = New Point(CInt((Reports.AppState.MainForm.Width / 2) - (Me.Width / 2)), 1)
        Me.Height = Reports.AppState.MainForm.ClientSize.Height - 80

        register_Refresh()

        summary_Refresh()
    End Sub

    ''' <summary>
    ''' Every close path, including Cancel, pops the form stack here; btnOK also adjusts the stack
    ''' before it calls Close.
    ''' </summary>
    Private Sub frmCkReconcileClear_Closing(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        Reports.AppState.FormStack.Pop()

    End Sub


    Private Sub btnCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnCancel.Click
        Me.Close()

    End Sub

	''' <summary>
	''' Every row is written back, not just the changed ones: checked rows store Cleared = 1 and
	''' unchecked rows store 0, using the source (subitem 6) and id (subitem 7) kept in the row.
	''' </summary>
	Private Sub btnOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnOK.Click
		Dim i As Integer
		For i = 0 To Me.RegisterList.Items.Count - 1
			Dim vWhole As ListViewItem = Me.RegisterList.Items.Item(i)
			' Subitem 6 holds the enum's numeric text, written in register_Refresh; Option Strict
			' Off lets it convert back here.
			Dim eSource As cEnum.RegisterSource = vWhole.SubItems.Item(6).Text
			Dim iId As Integer = vWhole.SubItems.Item(7).Text
			Dim sCleared As String
			If vWhole.Checked Then
				sCleared = "1"
			Else
				sCleared = "0"
			End If

			Select Case eSource
				Case cEnum.RegisterSource.Check
                    Reports.AppState.Session.Co.Cmd.CommandText = "UPDATE aPy SET Cleared = " & sCleared & " WHERE Id = " & iId
				Case cEnum.RegisterSource.Deduction
                    Reports.AppState.Session.Co.Cmd.CommandText = "UPDATE aPyDD SET Cleared = " & sCleared & " WHERE Id = " & iId
				Case cEnum.RegisterSource.Check1099
                    Reports.AppState.Session.Co.Cmd.CommandText = "UPDATE aPa SET Cleared = " & sCleared & " WHERE Id = " & iId
				Case cEnum.RegisterSource.Deduction1099
                    Reports.AppState.Session.Co.Cmd.CommandText = "UPDATE aPaDD SET Cleared = " & sCleared & " WHERE Id = " & iId
				' Both payment sources map to the main Cleared column of aPmt, while the direct
				' deposit and EFTPS parts of the same payment use their own flags below.
				Case cEnum.RegisterSource.Payment, cEnum.RegisterSource.PaymentDeposit
                    Reports.AppState.Session.Co.Cmd.CommandText = "UPDATE aPmt SET Cleared = " & sCleared & " WHERE Id = " & iId
				Case cEnum.RegisterSource.PaymentDD
					Reports.AppState.Session.Co.Cmd.CommandText = "UPDATE aPmt SET DDCleared = " & sCleared & " WHERE Id = " & iId
				Case cEnum.RegisterSource.PaymentEftps
					Reports.AppState.Session.Co.Cmd.CommandText = "UPDATE aPmt SET EFTPSCleared = " & sCleared & " WHERE Id = " & iId
			End Select

            ' Runs on the shared command, so the CommandText set just above must belong to this
            ' row.
            Reports.AppState.Session.Co.Cmd.ExecuteNonQuery()
		Next

		' After the flags are saved, the ending balance becomes the account's new balance.
		mkCkAct.Balance = mkCkAct.BalanceEnd
		mkCkAct.Save()

		' With ClearAndClose, the stack is emptied before the form closes, and the register report
		' runs only after the close.
		If mfClearAndClose Then
            Reports.AppState.FormStack.Clear()

            Me.Close()

            Dim rptRegister As New Reports.RegisterReport
            rptRegister.RunReport()
        Else
            Reports.AppState.FormStack.PopWithoutShow()

            Me.Close()
        End If
    End Sub


#Region "Register"

    ''' <summary>
    ''' Adds the groups in a fixed order: payroll checks, payroll deposits, 1099 checks, 1099
    ''' deposits, then payments. Only uncleared rows are added, so every list item starts unticked.
    ''' </summary>
    Private Sub register_Refresh()
        mlRegister = New ArrayList

        'Read uncleared records
        Dim dr As OleDbDataReader
        Dim x As Integer
        Dim vLstItm As ListViewItem

        ' The payroll name format comes from the company setting and falls back to
        ' LastSpaceFirstMI when the setting is absent.
        Dim eNameFormat As cEnum.FormatName = Reports.AppState.Company.GetSetting("Check Options", "Payroll Name Format", cEnum.FormatName.LastSpaceFirstMI)

        ' A payroll check only lists the part not paid by direct deposit; with NetPay 1200.50 and
        ' DDAmount 1000.00 the row shows 200.50, and a fully deposited check (difference 0) is
        ' left out.
        Reports.AppState.Session.Co.Cmd.CommandText = "SELECT aPy.Id, Cleared, PayDate, CheckNumber, NetPay, DDAmount" _
         & ", Prefix, FirstName, MiddleName, LastName, Suffix" _
         & " FROM aEm INNER JOIN aPy ON aEm.Id = aPy.IdEm" _
         & " WHERE aPy.Status = " & cEnum.PayStatus.Active _
         & " AND aPy.IdCkAct = " & mkCkAct.Id _
         & " AND Cleared = 0 AND NetPay-DDAmount > 0" _
         & " ORDER BY CheckNumber"
        dr = Reports.AppState.Session.Co.Cmd.ExecuteReader()
        Do While dr.Read()
            Dim vRegister As New RegisterType
            vRegister.Source = cEnum.RegisterSource.Check
            vRegister.Id = dr("Id")
            vRegister.Cleared = dr("Cleared")
            vRegister.Number = cGen.CheckNumberAsString(dr("CheckNumber"))
            vRegister.PayDate = dr("PayDate")
            vRegister.Payee = cGen.FormatName(eNameFormat, dr("FirstName"), dr("MiddleName"),
             dr("LastName"), dr("Prefix"), dr("Suffix"))
            vRegister.Amount = CDec(dr("NetPay")) - CDec(dr("DDAmount"))
            vRegister.Type = "Payroll Check"

            mlRegister.Add(vRegister)

        Loop
        dr.Close()

        ' Each direct-deposit line of an active paycheck on this account becomes its own row, with
        ' the deposit account shown where the check number would be.
        Reports.AppState.Session.Co.Cmd.CommandText = "SELECT aPyDD.Id, PayDate, aPyDD.Cleared, Account, Amount" _
         & ", Prefix, FirstName, MiddleName, LastName, Suffix" _
         & " FROM (aEm INNER JOIN aPy ON aEm.Id = aPy.IdEm) INNER JOIN aPyDD ON aPy.Id = aPyDD.IdPy" _
         & " WHERE aPy.Status = " & cEnum.PayStatus.Active _
         & " AND aPy.IdCkAct = " & mkCkAct.Id _
         & " AND aPyDD.Cleared = 0 AND Amount > 0 ORDER BY Account"
        dr = Reports.AppState.Session.Co.Cmd.ExecuteReader()
        Do While dr.Read()
            Dim vRegister As New RegisterType
            vRegister.Source = cEnum.RegisterSource.Deduction
            vRegister.Id = dr("Id")
            vRegister.Cleared = dr("Cleared")
            vRegister.Number = dr("Account")
            vRegister.PayDate = dr("PayDate")
            vRegister.Payee = cGen.FormatName(eNameFormat, dr("FirstName"), dr("MiddleName"),
             dr("LastName"), dr("Prefix"), dr("Suffix"))
            vRegister.Amount = dr("Amount")
            vRegister.Type = "Payroll Drct Dep"

            mlRegister.Add(vRegister)

        Loop
        dr.Close()

        ' Same rule as payroll checks, applied to Form 1099 payees, which are joined from aRc.
        Reports.AppState.Session.Co.Cmd.CommandText = "SELECT aPa.Id, Cleared, PayDate, CheckNumber, NetPay, DDAmount" _
         & ", Prefix, FirstName, MiddleName, LastName, Suffix" _
         & " FROM aRc INNER JOIN aPa ON aRc.Id = aPa.IdRc" _
         & " WHERE aPa.Status = " & cEnum.PayStatus.Active _
         & " AND aPa.IdCkAct = " & mkCkAct.Id _
         & " AND Cleared = 0 AND NetPay-DDAmount > 0" _
         & " ORDER BY CheckNumber"
        dr = Reports.AppState.Session.Co.Cmd.ExecuteReader()
        Do While dr.Read()
            Dim vRegister As New RegisterType
            vRegister.Source = cEnum.RegisterSource.Check1099
            vRegister.Id = dr("Id")
            vRegister.Cleared = dr("Cleared")
            vRegister.Number = cGen.CheckNumberAsString(dr("CheckNumber"))
            vRegister.PayDate = dr("PayDate")
            vRegister.Payee = cGen.FormatName(eNameFormat, dr("FirstName"), dr("MiddleName"),
             dr("LastName"), dr("Prefix"), dr("Suffix"))
            vRegister.Amount = CDec(dr("NetPay")) - CDec(dr("DDAmount"))
            vRegister.Type = "Form 1099 Check"

            mlRegister.Add(vRegister)

        Loop
        dr.Close()

        ' 1099 direct-deposit lines mirror the payroll deposit query, sorted by deposit account.
        Reports.AppState.Session.Co.Cmd.CommandText = "SELECT aPaDD.Id, aPa.PayDate, aPaDD.Cleared, aPaDD.Account, aPaDD.Amount" _
         & ", Prefix, FirstName, MiddleName, LastName, Suffix" _
         & " FROM (aRc INNER JOIN aPa ON aRc.Id = aPa.IdRc) INNER JOIN aPaDD ON aPa.Id = aPaDD.IdPa" _
         & " WHERE aPa.Status = " & cEnum.PayStatus.Active _
         & " AND aPa.IdCkAct = " & mkCkAct.Id _
         & " AND aPaDD.Cleared = 0 AND Amount > 0 ORDER BY aPaDD.Account"
        dr = Reports.AppState.Session.Co.Cmd.ExecuteReader()
        Do While dr.Read()
            Dim vRegister As New RegisterType
            vRegister.Source = cEnum.RegisterSource.Deduction1099
            vRegister.Id = dr("Id")
            vRegister.Cleared = dr("Cleared")
            vRegister.Number = dr("Account")
            vRegister.PayDate = dr("PayDate")
            vRegister.Payee = cGen.FormatName(eNameFormat, dr("FirstName"), dr("MiddleName"),
             dr("LastName"), dr("Prefix"), dr("Suffix"))
            vRegister.Amount = dr("Amount")
            vRegister.Type = "Form 1099 Drct Dep"

            mlRegister.Add(vRegister)

        Loop
        dr.Close()

        'For the Payment data
        Reports.AppState.Session.Co.Cmd.CommandText = "SELECT aPmt.Id, DateOfPayment, Cleared, CheckNumber, PaymentAmount" _
         & ", aPmt.DDIsActive, aPmt.DDAccount, DDAmount, DDCleared" _
         & ", EFTPSIsActive, EFTPSNumber, EFTPSAmount, EFTPSCleared" _
         & ", Title, Payee, TaxDed" _
         & " FROM aCoDpo INNER JOIN aPmt ON aCoDpo.Id = aPmt.IdCoDpo" _
         & " WHERE aPmt.Status = " & cEnum.PayStatus.Active _
         & " AND aPmt.IdCkAct = " & mkCkAct.Id
        dr = Reports.AppState.Session.Co.Cmd.ExecuteReader()
        Do While dr.Read()
            ' A payment gives at most one row, chosen in this order: direct deposit if DDIsActive,
            ' otherwise EFTPS if EFTPSIsActive, otherwise the paper check. Each is listed only if
            ' its own cleared flag is false.
            If dr("DDIsActive") Then
                If Not CBool(dr("DDCleared")) Then
                    Dim vRegister As New RegisterType
                    vRegister.Source = cEnum.RegisterSource.PaymentDD
                    vRegister.Id = dr("Id")
                    vRegister.Cleared = dr("DDCleared")
                    vRegister.Number = dr("DDAccount")
                    vRegister.PayDate = dr("DateOfPayment")
                    ' A blank payee falls back to the title in brackets, so a payment titled Tax
                    ' with no payee shows as [Tax].
                    If Trim(dr("Payee")) <> "" Then
                        vRegister.Payee = dr("Payee")
                    Else
                        vRegister.Payee = "[" & CStr(dr("Title")) & "]"
                    End If
                    vRegister.Amount = dr("DDAmount")
                    vRegister.Type = "Payment Drct Dep"

                    mlRegister.Add(vRegister)

                End If
            ElseIf dr("EFTPSIsActive") Then
                If Not CBool(dr("EFTPSCleared")) Then
                    Dim vRegister As New RegisterType
                    vRegister.Source = cEnum.RegisterSource.PaymentEftps
                    vRegister.Id = dr("Id")
                    vRegister.Cleared = dr("EFTPSCleared")
                    vRegister.Number = dr("EFTPSNumber")
                    vRegister.PayDate = dr("DateOfPayment")
                    If Trim(dr("Payee")) <> "" Then
                        vRegister.Payee = dr("Payee")
                    Else
                        vRegister.Payee = "[" & CStr(dr("Title")) & "]"
                    End If
                    vRegister.Amount = dr("EFTPSAmount")
                    vRegister.Type = "Deposit EFTPS"

                    mlRegister.Add(vRegister)

                End If
            Else
                If Not CBool(dr("Cleared")) Then
                    Dim vRegister As New RegisterType
                    vRegister.Source = cEnum.RegisterSource.Payment
                    vRegister.Id = dr("Id")
                    vRegister.Cleared = dr("Cleared")
                    vRegister.Number = cGen.CheckNumberAsString(dr("CheckNumber"))
                    vRegister.PayDate = dr("DateOfPayment")
                    If Trim(dr("Payee")) <> "" Then
                        vRegister.Payee = dr("Payee")
                    Else
                        vRegister.Payee = "[" & CStr(dr("Title")) & "]"
                    End If
                    vRegister.Amount = dr("PaymentAmount")
                    ' TaxDed decides the label only: Deduct gives "Payment Check" and any other
                    ' value gives "Deposit Check".
                    If CInt(dr("TaxDed")) = cEnum.CoDpoTaxDed.Deduct Then
                        vRegister.Type = "Payment Check"
                    Else
                        vRegister.Type = "Deposit Check"
                    End If

                    mlRegister.Add(vRegister)

                End If
            End If
        Loop
        dr.Close()

        'Load the array into the ListView
        For x = 0 To mlRegister.Count - 1
            Dim vRegister As RegisterType = mlRegister.Item(x)

            vLstItm = New ListViewItem
            vLstItm.Checked = vRegister.Cleared
            vLstItm.SubItems(cEnum.RegisterColumn.Cleared).Text = ""
            vLstItm.SubItems.Add(vRegister.Number)
            vLstItm.SubItems.Add(VB.Format(vRegister.PayDate, Reports.AppState.Company.DateFormat))
            vLstItm.SubItems.Add(vRegister.Payee)
            ' The amount is stored as "0.00" text, which ItemCheck converts back to a number when
            ' adjusting the cleared balance.
            vLstItm.SubItems.Add(VB.Format(vRegister.Amount, "0.00"))
            vLstItm.SubItems.Add(vRegister.Type)
            vLstItm.SubItems.Add(vRegister.Source)
            vLstItm.SubItems.Add(vRegister.Id)
            Me.RegisterList.Items.Add(vLstItm)
        Next
    End Sub

    ''' <summary>
    ''' Difference is cleared minus ending; for example, ending 1000.00 and cleared 950.00 show
    ''' -50.00.
    ''' </summary>
    Private Sub summary_Refresh()
        Me.txtEnding.Text = VB.Format(mkCkAct.BalanceEnd, "0.00")
        Me.txtCleared.Text = VB.Format(mkCkAct.BalanceCleared, "0.00")
        Me.txtDifference.Text = VB.Format(mkCkAct.BalanceCleared - mkCkAct.BalanceEnd, "0.00")
    End Sub

	''' <summary>
	''' e.CurrentValue is the state before the click. A row that was checked has its amount (subitem
	''' 4) added to BalanceCleared, and any other row has it subtracted; the summary is then
	''' redrawn.
	''' </summary>
	Private Sub RegisterList_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles RegisterList.ItemCheck
		Dim vWhole As ListViewItem = Me.RegisterList.Items.Item(e.Index)

		If e.CurrentValue = System.Windows.Forms.CheckState.Checked Then
			mkCkAct.BalanceCleared += vWhole.SubItems.Item(4).Text
		Else
			mkCkAct.BalanceCleared -= vWhole.SubItems.Item(4).Text
		End If

		summary_Refresh()
	End Sub


#End Region

    Private Sub btnHelp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnHelp.Click
        help_Show()

    End Sub

    ''' <summary>
    ''' Marking the event handled keeps F1 from going on to default help handling, so both help
    ''' paths open the same "CkReconcile" topic.
    ''' </summary>
    Private Sub frmCkReconcileClear_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        hlpevent.Handled = True
        help_Show()

    End Sub

    Private Sub help_Show()
        cGen.ShowHelpTopic(Reports.AppState.MainForm, "CkReconcile")

    End Sub
End Class
End Namespace
