' A dialog that edits one leave policy's dates and amount for an employee. Load fills the controls
' from the policy stored by the constructor. Only OK writes the dates and amount back and flags a
' changed amount through Calculation, while Cancel closes without saving.
Imports RenbeTix.Support.cForms
Imports RenbeTix.Support.cGen

Namespace RenbeTix
Public Class frmPyLvMod

    Friend Sub New(ByVal pyLv As Reports.LeavePolicy, ByVal employeeName As String, ByVal balance As String)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        _pyLv = pyLv
        lblBalanceAmount.BackColor = SystemColors.Control
        lblBalanceAmount.Text = balance
        ' A negative balance is shown in red; zero or positive keeps the default color.
        If CDec(balance) < 0 Then lblBalanceAmount.ForeColor = Color.Red
        txtEmName.Text = employeeName
    End Sub

#Region " Codes Behind Form "
    Private _pyLv As Reports.LeavePolicy
    Private _origAmt As Decimal
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub frmMaLvMod_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        txtLvType.Text = _pyLv.Title
        dtpBeginning.Value = _pyLv.BeginDate
        dtpEnding.Value = _pyLv.EndDate
        txtAmount.Text = Format(_pyLv.Amount, "0.00")
        ' Kept so OK can tell whether the user changed the amount.
        _origAmt = _pyLv.Amount
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        _pyLv.BeginDate = dtpBeginning.Value
        _pyLv.EndDate = dtpEnding.Value
        If IsNumeric(txtAmount.Text) Then
            _pyLv.Amount = CDec(txtAmount.Text)
        Else
            ' Text that is not numeric is saved as an amount of zero.
            _pyLv.Amount = 0
        End If
        ' Adds 1000 once to mark a changed amount: a Calculation of 3 becomes 1003, and a later
        ' change sees 1003 and leaves it as it is.
        If _pyLv.Amount <> _origAmt AndAlso _pyLv.Calculation < 1000 Then
            _pyLv.Calculation += 1000
        End If
        Me.Close()
    End Sub

    Private Sub OneKeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) _
    Handles txtAmount.KeyPress, dtpBeginning.KeyPress, dtpEnding.KeyPress
        ' When the user's TabOnEnter setting is on, Enter moves focus to the next control and is
        ' marked handled so the control does not also act on it.
        If System.Convert.ToInt32(e.KeyChar) = System.Windows.Forms.Keys.Enter _
        And Reports.AppState.User.Setting_TabOnEnter Then
            SendTab()
            e.Handled = True
        End If
    End Sub

    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        ShowHelp()
    End Sub

    Private Sub frmPyMods_HelpRequested(ByVal sender As System.Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        hlpevent.Handled = True
        ShowHelp()
    End Sub

    Private Sub ShowHelp()
        ShowHelpTopic(Reports.AppState.MainForm, "PyModLeave")
    End Sub

#End Region

End Class
End Namespace
