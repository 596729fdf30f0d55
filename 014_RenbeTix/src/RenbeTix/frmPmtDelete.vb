' Builds a confirmation dialog for a tax deposit or deduction payment that lets the user void it,
' delete it or cancel. The constructor words every label for the payment's kind and state. Each
' button acts on the payment passed in and closes the dialog with a DialogResult the caller can
' test: OK after Void or Delete, Cancel otherwise.
#Region " Imports "

Imports System
Imports System.Windows.Forms

#End Region

Namespace RenbeTix
Public Class frmPmtDelete

	Dim mo_parentPayment As Global.Reports.TaxDeposit

	Friend Sub New(ByVal lo_payment As Global.Reports.TaxDeposit)
		Me.InitializeComponent()


		Me.mo_parentPayment = lo_payment

		Dim ls_deduction As String

		If mo_parentPayment.TaxDed = RenbeTix.Support.cEnum.TaxDeductionKind.Tax Then
			ls_deduction = "tax deposit"
		Else
			ls_deduction = "deduction payment"
		End If
		Me.Text = " Delete / Void " & StrConv(ls_deduction, VbStrConv.ProperCase)

		' These checks run in this order, so a printed check outranks the other two states. If
		' none of them applies, lblVerbiage keeps its designer text.
		If Me.mo_parentPayment.CheckNumber >= 0 Then
			Me.lblVerbiage.Text = "A check has already been printed for this " & ls_deduction & "."
		ElseIf mo_parentPayment.DDIsProcessed = True Then
			Me.lblVerbiage.Text = "This " & ls_deduction & " has already been processed for direct deposit."
		ElseIf mo_parentPayment.EFTPSIsActive = True Then
			Me.lblVerbiage.Text = "This " & ls_deduction & " has already been processed using EFTPS."
		End If

		Me.lblVoid.Text = "Click this button to mark this " & ls_deduction & " as voided."
		Me.lblDelete.Text = "Click this button to delete this " & ls_deduction & " altogether."
	End Sub

	Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click


		Me.DialogResult = DialogResult.Cancel
		Me.Close()

	End Sub

	Private Sub btnVoid_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnVoid.Click


		Me.mo_parentPayment.Void()
		Me.DialogResult = DialogResult.OK
		Me.Close()

	End Sub

	Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click


		Me.mo_parentPayment.Delete()
		Me.DialogResult = DialogResult.OK
		Me.Close()

	End Sub

End Class
End Namespace
