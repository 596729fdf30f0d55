' Collects a bank statement's figures for the account picked in frmCkReconcileSel and hands the
' account on to frmCkReconcileClear. Load fills in the account title and its stored balance and
' zeroes the other amounts. Every amount box is reformatted to two decimals when it loses focus.
' OK writes the computed cleared balance and the entered ending balance onto the shared cCkAct,
' then opens the clear form and pushes this form onto AppState.FormStack.
Option Strict On
Option Explicit On 

Imports RenbeTix.Check
Imports RenbeTix.Support
Imports Reports

Namespace RenbeTix
Public Class frmCkReconcileSetup
    Inherits System.Windows.Forms.Form

    Private moAct As cCkAct
    Private mbRunReport As Boolean

    Friend Sub New(ByVal a_act As cCkAct, ByVal ab_RunReport As Boolean)
        MyBase.New()
        InitializeComponent()
        Me.MdiParent = AppState.MainForm
        moAct = a_act
        mbRunReport = ab_RunReport
    End Sub

    Private Sub CkReconcileSetup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        txtAccount.Text = moAct.Title
        txtOldBalance.Text = Format(moAct.Balance, "0.00")
        txtDeposits.Text = "0.00"
        txtInterest.Text = "0.00"
        txtFees.Text = "0.00"
        txtNewBalance.Text = "0.00"
    End Sub

    Private Sub CkReconcileSetup_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        ' Pops the entry that the selection form pushed when it opened this form, so each setup
        ' form must close exactly once per push.
        AppState.FormStack.Pop()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Dim ofrm As frmCkReconcileClear
        Dim dBal As Decimal

        ' Cleared balance = old + deposits + interest − fees, with any non-numeric box counted as
        ' 0. Example: old 100.00, deposits 50.00, interest 0.25, fees 5.00 gives 145.25.
        If IsNumeric(txtOldBalance.Text) Then dBal = CDec(txtOldBalance.Text)
        dBal += If(IsNumeric(txtDeposits.Text), CDec(txtDeposits.Text), 0)
        dBal += If(IsNumeric(txtInterest.Text), CDec(txtInterest.Text), 0)
        dBal -= If(IsNumeric(txtFees.Text), CDec(txtFees.Text), 0)
        moAct.BalanceCleared = dBal

        If IsNumeric(txtNewBalance.Text) Then
            moAct.BalanceEnd = CDec(txtNewBalance.Text)
        Else
            moAct.BalanceEnd = 0
        End If

        ofrm = New frmCkReconcileClear(moAct, mbRunReport)
        ofrm.Show()
        AppState.FormStack.Push(Me)
    End Sub

    Private Sub Control_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtNewBalance.KeyPress, txtOldBalance.KeyPress, txtFees.KeyPress, txtInterest.KeyPress, txtDeposits.KeyPress
        ' When the user's Tab-on-Enter setting is on, Enter (character 13) moves focus like Tab
        ' and the key press is swallowed.
        If Convert.ToInt32(e.KeyChar) = 13 And AppState.User.Setting_TabOnEnter Then
            cGen.SendTab()
            e.Handled = True
        End If
    End Sub

    Private Sub Amount_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtOldBalance.Validating, txtNewBalance.Validating, txtFees.Validating, txtInterest.Validating, txtDeposits.Validating
        Dim box As TextBox = CType(sender, TextBox)

        ' Never cancels validation, so focus can always leave the box. "12.5" becomes "12.50" and
        ' any non-numeric text becomes "0.00".
        If IsNumeric(box.Text) Then
            box.Text = Format(CDec(box.Text), "0.00")
        Else
            box.Text = "0.00"
        End If

    End Sub

    Private Sub btnHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        ShowHelp()
    End Sub
    Private Sub HandleHelp(ByVal s As Object, ByVal e As System.Windows.Forms.HelpEventArgs) Handles Me.HelpRequested
        e.Handled = True
        ShowHelp()
    End Sub
    Private Sub ShowHelp()
        cGen.ShowHelpTopic(AppState.MainForm, "CkReconcile")
    End Sub

End Class
End Namespace
