Imports RenbeTix.Support

Namespace RenbeTix
''' <summary>
''' Lists the direct deposits of the payroll record in frmPyMod. Remove takes one off this record
''' and recalculates, so its amount goes to the check.
''' </summary>
Public Class frmPyModDD

    Private mo_Payroll As Reports.PayCheck

    Friend Sub New(ByVal ao_Payroll As Reports.PayCheck)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        mo_Payroll = ao_Payroll
        FillList()
    End Sub

    Private Sub FillList()
        Dim dd As Reports.DirectDeposit2
        Dim item As ListViewItem

        lsv.Items.Clear()
        For Each dd In mo_Payroll.DDAL
            item = New ListViewItem(dd.BankACH)
            item.SubItems.Add(dd.Account_LastFour)
            item.SubItems.Add(cGen.DDTrasactionCodeAsString(dd.TransactionCode))
            item.SubItems.Add(Format(dd.Amount, "#,##0.00"))
            item.Tag = dd
            lsv.Items.Add(item)
        Next
        If lsv.Items.Count > 0 Then lsv.Items(0).Selected = True
        btnRemove.Enabled = lsv.Items.Count > 0
    End Sub

    Private Sub btnRemove_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRemove.Click
        If lsv.SelectedItems.Count = 0 Then Exit Sub
        If MessageBox.Show("Remove this direct deposit from the payroll record?", "Direct Deposit", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
            mo_Payroll.DDAL.Remove(lsv.SelectedItems(0).Tag)
            mo_Payroll.Calculate(False)
            FillList()
        End If
    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

End Class
End Namespace
