Namespace RenbeTix
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCoDpoLineMod
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblDpoTitle = New System.Windows.Forms.Label()
        Me.lblDeposit = New System.Windows.Forms.Label()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.txtTitle = New System.Windows.Forms.TextBox()
        Me.chkApplyToLiability = New System.Windows.Forms.CheckBox()
        Me.chkIsRefund = New System.Windows.Forms.CheckBox()
        Me.chkReportIfZero = New System.Windows.Forms.CheckBox()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblDpoTitle
        '
        Me.lblDpoTitle.AutoSize = False
        Me.lblDpoTitle.Location = New System.Drawing.Point(12, 15)
        Me.lblDpoTitle.Name = "lblDpoTitle"
        Me.lblDpoTitle.Size = New System.Drawing.Size(116, 16)
        Me.lblDpoTitle.TabIndex = 0
        Me.lblDpoTitle.Text = "Deposit type:"
        '
        'lblDeposit
        '
        Me.lblDeposit.AutoSize = False
        Me.lblDeposit.Location = New System.Drawing.Point(130, 12)
        Me.lblDeposit.Name = "lblDeposit"
        Me.lblDeposit.Size = New System.Drawing.Size(220, 21)
        Me.lblDeposit.TabIndex = 1
        '
        'lblTitle
        '
        Me.lblTitle.AutoSize = False
        Me.lblTitle.Location = New System.Drawing.Point(12, 43)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(116, 16)
        Me.lblTitle.TabIndex = 2
        Me.lblTitle.Text = "Line title:"
        '
        'txtTitle
        '
        Me.txtTitle.Location = New System.Drawing.Point(130, 40)
        Me.txtTitle.Name = "txtTitle"
        Me.txtTitle.Size = New System.Drawing.Size(220, 21)
        Me.txtTitle.TabIndex = 3
        Me.txtTitle.MaxLength = 30
        '
        'chkApplyToLiability
        '
        Me.chkApplyToLiability.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkApplyToLiability.Location = New System.Drawing.Point(130, 68)
        Me.chkApplyToLiability.Name = "chkApplyToLiability"
        Me.chkApplyToLiability.Size = New System.Drawing.Size(220, 20)
        Me.chkApplyToLiability.TabIndex = 4
        Me.chkApplyToLiability.Text = "Apply to liability"
        '
        'chkIsRefund
        '
        Me.chkIsRefund.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkIsRefund.Location = New System.Drawing.Point(130, 92)
        Me.chkIsRefund.Name = "chkIsRefund"
        Me.chkIsRefund.Size = New System.Drawing.Size(220, 20)
        Me.chkIsRefund.TabIndex = 5
        Me.chkIsRefund.Text = "Refund"
        '
        'chkReportIfZero
        '
        Me.chkReportIfZero.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkReportIfZero.Location = New System.Drawing.Point(130, 116)
        Me.chkReportIfZero.Name = "chkReportIfZero"
        Me.chkReportIfZero.Size = New System.Drawing.Size(220, 20)
        Me.chkReportIfZero.TabIndex = 6
        Me.chkReportIfZero.Text = "Report if zero"
        '
        'btnOK
        '
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOK.Location = New System.Drawing.Point(192, 152)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(82, 24)
        Me.btnOK.TabIndex = 7
        Me.btnOK.Text = "OK"
        '
        'btnCancel
        '
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(280, 152)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(82, 24)
        Me.btnCancel.TabIndex = 8
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.CausesValidation = False
        '
        'frmCoDpoLineMod
        '
        Me.AcceptButton = Me.btnOK
        Me.CancelButton = Me.btnCancel
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(374, 188)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.chkReportIfZero)
        Me.Controls.Add(Me.chkIsRefund)
        Me.Controls.Add(Me.chkApplyToLiability)
        Me.Controls.Add(Me.txtTitle)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.lblDeposit)
        Me.Controls.Add(Me.lblDpoTitle)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.HelpButton = False
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmCoDpoLineMod"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = " Deposit Line"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblDpoTitle As System.Windows.Forms.Label
    Friend WithEvents lblDeposit As System.Windows.Forms.Label
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents txtTitle As System.Windows.Forms.TextBox
    Friend WithEvents chkApplyToLiability As System.Windows.Forms.CheckBox
    Friend WithEvents chkIsRefund As System.Windows.Forms.CheckBox
    Friend WithEvents chkReportIfZero As System.Windows.Forms.CheckBox
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
End Class
End Namespace
