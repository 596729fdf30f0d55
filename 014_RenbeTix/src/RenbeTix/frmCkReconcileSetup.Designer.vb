Option Strict On
Option Explicit On 

Namespace RenbeTix
Partial Public Class frmCkReconcileSetup
    Inherits System.Windows.Forms.Form

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    Friend WithEvents lblAccount As System.Windows.Forms.Label
    Friend WithEvents txtAccount As System.Windows.Forms.TextBox
    Friend WithEvents lblOldBalance As System.Windows.Forms.Label
    Friend WithEvents txtOldBalance As System.Windows.Forms.TextBox
    Friend WithEvents txtInterest As System.Windows.Forms.TextBox
    Friend WithEvents lblInterest As System.Windows.Forms.Label
    Friend WithEvents txtFees As System.Windows.Forms.TextBox
    Friend WithEvents lblFees As System.Windows.Forms.Label
    Friend WithEvents txtNewBalance As System.Windows.Forms.TextBox
    Friend WithEvents lblNewBalance As System.Windows.Forms.Label
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents txtDeposits As System.Windows.Forms.TextBox
    Friend WithEvents lblDeposits As System.Windows.Forms.Label
#Region " Windows Form Designer generated code "
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblAccount = New System.Windows.Forms.Label()
        Me.txtAccount = New System.Windows.Forms.TextBox()
        Me.lblOldBalance = New System.Windows.Forms.Label()
        Me.txtOldBalance = New System.Windows.Forms.TextBox()
        Me.txtInterest = New System.Windows.Forms.TextBox()
        Me.lblInterest = New System.Windows.Forms.Label()
        Me.txtFees = New System.Windows.Forms.TextBox()
        Me.lblFees = New System.Windows.Forms.Label()
        Me.txtNewBalance = New System.Windows.Forms.TextBox()
        Me.lblNewBalance = New System.Windows.Forms.Label()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnHelp = New System.Windows.Forms.Button()
        Me.txtDeposits = New System.Windows.Forms.TextBox()
        Me.lblDeposits = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'lblAccount
        '
        Me.lblAccount.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblAccount.Location = New System.Drawing.Point(16, 20)
        Me.lblAccount.Name = "lblAccount"
        Me.lblAccount.Size = New System.Drawing.Size(96, 16)
        Me.lblAccount.TabIndex = 11
        Me.lblAccount.Text = "Checking Account:"
        '
        'txtAccount
        '
        Me.txtAccount.Location = New System.Drawing.Point(116, 16)
        Me.txtAccount.Name = "txtAccount"
        Me.txtAccount.ReadOnly = True
        Me.txtAccount.Size = New System.Drawing.Size(240, 20)
        Me.txtAccount.TabIndex = 12
        Me.txtAccount.TabStop = False
        '
        'lblOldBalance
        '
        Me.lblOldBalance.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblOldBalance.Location = New System.Drawing.Point(16, 48)
        Me.lblOldBalance.Name = "lblOldBalance"
        Me.lblOldBalance.Size = New System.Drawing.Size(96, 16)
        Me.lblOldBalance.TabIndex = 13
        Me.lblOldBalance.Text = "Beginning Balance:"
        '
        'txtOldBalance
        '
        Me.txtOldBalance.Location = New System.Drawing.Point(116, 44)
        Me.txtOldBalance.Name = "txtOldBalance"
        Me.txtOldBalance.Size = New System.Drawing.Size(112, 20)
        Me.txtOldBalance.TabIndex = 14
        Me.txtOldBalance.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtInterest
        '
        Me.txtInterest.Location = New System.Drawing.Point(116, 100)
        Me.txtInterest.Name = "txtInterest"
        Me.txtInterest.Size = New System.Drawing.Size(112, 20)
        Me.txtInterest.TabIndex = 3
        Me.txtInterest.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblInterest
        '
        Me.lblInterest.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblInterest.Location = New System.Drawing.Point(16, 104)
        Me.lblInterest.Name = "lblInterest"
        Me.lblInterest.Size = New System.Drawing.Size(96, 16)
        Me.lblInterest.TabIndex = 2
        Me.lblInterest.Text = "Interest Earned:"
        '
        'txtFees
        '
        Me.txtFees.Location = New System.Drawing.Point(116, 128)
        Me.txtFees.Name = "txtFees"
        Me.txtFees.Size = New System.Drawing.Size(112, 20)
        Me.txtFees.TabIndex = 5
        Me.txtFees.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblFees
        '
        Me.lblFees.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblFees.Location = New System.Drawing.Point(16, 132)
        Me.lblFees.Name = "lblFees"
        Me.lblFees.Size = New System.Drawing.Size(96, 16)
        Me.lblFees.TabIndex = 4
        Me.lblFees.Text = "Fees && Expenses:"
        '
        'txtNewBalance
        '
        Me.txtNewBalance.Location = New System.Drawing.Point(116, 156)
        Me.txtNewBalance.Name = "txtNewBalance"
        Me.txtNewBalance.Size = New System.Drawing.Size(112, 20)
        Me.txtNewBalance.TabIndex = 7
        Me.txtNewBalance.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblNewBalance
        '
        Me.lblNewBalance.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblNewBalance.Location = New System.Drawing.Point(16, 160)
        Me.lblNewBalance.Name = "lblNewBalance"
        Me.lblNewBalance.Size = New System.Drawing.Size(96, 16)
        Me.lblNewBalance.TabIndex = 6
        Me.lblNewBalance.Text = "Ending Balance:"
        '
        'btnOK
        '
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOK.Location = New System.Drawing.Point(52, 196)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(96, 24)
        Me.btnOK.TabIndex = 8
        Me.btnOK.Text = "OK"
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(156, 196)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(96, 24)
        Me.btnCancel.TabIndex = 9
        Me.btnCancel.Text = "Cancel"
        '
        'btnHelp
        '
        Me.btnHelp.CausesValidation = False
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnHelp.Location = New System.Drawing.Point(260, 196)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(96, 24)
        Me.btnHelp.TabIndex = 10
        Me.btnHelp.Text = "Help"
        '
        'txtDeposits
        '
        Me.txtDeposits.Location = New System.Drawing.Point(116, 72)
        Me.txtDeposits.Name = "txtDeposits"
        Me.txtDeposits.Size = New System.Drawing.Size(112, 20)
        Me.txtDeposits.TabIndex = 1
        Me.txtDeposits.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblDeposits
        '
        Me.lblDeposits.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblDeposits.Location = New System.Drawing.Point(16, 76)
        Me.lblDeposits.Name = "lblDeposits"
        Me.lblDeposits.Size = New System.Drawing.Size(96, 16)
        Me.lblDeposits.TabIndex = 0
        Me.lblDeposits.Text = "Deposits:"
        '
        'frmCkReconcileSetup
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6, 13)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(374, 236)
        Me.Controls.Add(Me.txtDeposits)
        Me.Controls.Add(Me.lblDeposits)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.txtNewBalance)
        Me.Controls.Add(Me.lblNewBalance)
        Me.Controls.Add(Me.txtFees)
        Me.Controls.Add(Me.lblFees)
        Me.Controls.Add(Me.txtInterest)
        Me.Controls.Add(Me.lblInterest)
        Me.Controls.Add(Me.txtOldBalance)
        Me.Controls.Add(Me.lblOldBalance)
        Me.Controls.Add(Me.txtAccount)
        Me.Controls.Add(Me.lblAccount)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmCkReconcileSetup"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = " Reconcile a Checking Account"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region

End Class
End Namespace
