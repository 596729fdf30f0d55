Namespace RenbeTix
Partial Class frmPyLvMod
    Inherits System.Windows.Forms.Form
#Region " Windows Form Designer generated code "

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents lblEmName As System.Windows.Forms.Label
    Friend WithEvents txtEmName As System.Windows.Forms.TextBox
    Friend WithEvents lblLvType As System.Windows.Forms.Label
    Friend WithEvents lblBeginningDate As System.Windows.Forms.Label
    Friend WithEvents txtLvType As System.Windows.Forms.TextBox
    Friend WithEvents lblEndingDate As System.Windows.Forms.Label
    Friend WithEvents lblAmount As System.Windows.Forms.Label
    Friend WithEvents txtAmount As System.Windows.Forms.TextBox
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents dtpEnding As RenbeTix.Controls.DatePicker
    Friend WithEvents dtpBeginning As RenbeTix.Controls.DatePicker
    Friend WithEvents txtBalance As System.Windows.Forms.TextBox
    Friend WithEvents lblBalance As System.Windows.Forms.Label
    Friend WithEvents lblBalanceAmount As System.Windows.Forms.Label
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.lblEmName = New System.Windows.Forms.Label
        Me.txtEmName = New System.Windows.Forms.TextBox
        Me.txtLvType = New System.Windows.Forms.TextBox
        Me.lblLvType = New System.Windows.Forms.Label
        Me.dtpBeginning = New RenbeTix.Controls.DatePicker
        Me.lblBeginningDate = New System.Windows.Forms.Label
        Me.lblEndingDate = New System.Windows.Forms.Label
        Me.dtpEnding = New RenbeTix.Controls.DatePicker
        Me.lblAmount = New System.Windows.Forms.Label
        Me.txtAmount = New System.Windows.Forms.TextBox
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnHelp = New System.Windows.Forms.Button
        Me.txtBalance = New System.Windows.Forms.TextBox
        Me.lblBalance = New System.Windows.Forms.Label
        Me.lblBalanceAmount = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'lblEmName
        '
        Me.lblEmName.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblEmName.Location = New System.Drawing.Point(20, 24)
        Me.lblEmName.Name = "lblEmName"
        Me.lblEmName.Size = New System.Drawing.Size(92, 16)
        Me.lblEmName.TabIndex = 0
        Me.lblEmName.Text = "Employee Name:"
        '
        'txtEmName
        '
        Me.txtEmName.Location = New System.Drawing.Point(116, 20)
        Me.txtEmName.Name = "txtEmName"
        Me.txtEmName.ReadOnly = True
        Me.txtEmName.Size = New System.Drawing.Size(232, 20)
        Me.txtEmName.TabIndex = 1
        Me.txtEmName.TabStop = False
        '
        'txtLvType
        '
        Me.txtLvType.Location = New System.Drawing.Point(116, 48)
        Me.txtLvType.Name = "txtLvType"
        Me.txtLvType.ReadOnly = True
        Me.txtLvType.Size = New System.Drawing.Size(232, 20)
        Me.txtLvType.TabIndex = 3
        Me.txtLvType.TabStop = False
        '
        'lblLvType
        '
        Me.lblLvType.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblLvType.Location = New System.Drawing.Point(20, 52)
        Me.lblLvType.Name = "lblLvType"
        Me.lblLvType.Size = New System.Drawing.Size(92, 16)
        Me.lblLvType.TabIndex = 2
        Me.lblLvType.Text = "Leave Type Used:"
        '
        'dtpBeginning
        '
        Me.dtpBeginning.Location = New System.Drawing.Point(116, 104)
        Me.dtpBeginning.Name = "dtpBeginning"
        Me.dtpBeginning.Size = New System.Drawing.Size(120, 20)
        Me.dtpBeginning.TabIndex = 5
        Me.dtpBeginning.Value = New Date(CType(0, Long))
        '
        'lblBeginningDate
        '
        Me.lblBeginningDate.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblBeginningDate.Location = New System.Drawing.Point(20, 108)
        Me.lblBeginningDate.Name = "lblBeginningDate"
        Me.lblBeginningDate.Size = New System.Drawing.Size(92, 16)
        Me.lblBeginningDate.TabIndex = 4
        Me.lblBeginningDate.Text = "Leave Started:"
        '
        'lblEndingDate
        '
        Me.lblEndingDate.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblEndingDate.Location = New System.Drawing.Point(20, 136)
        Me.lblEndingDate.Name = "lblEndingDate"
        Me.lblEndingDate.Size = New System.Drawing.Size(92, 16)
        Me.lblEndingDate.TabIndex = 6
        Me.lblEndingDate.Text = "Leave Ended:"
        '
        'dtpEnding
        '
        Me.dtpEnding.Location = New System.Drawing.Point(116, 132)
        Me.dtpEnding.Name = "dtpEnding"
        Me.dtpEnding.Size = New System.Drawing.Size(120, 20)
        Me.dtpEnding.TabIndex = 7
        Me.dtpEnding.Value = New Date(CType(0, Long))
        '
        'lblAmount
        '
        Me.lblAmount.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblAmount.Location = New System.Drawing.Point(20, 164)
        Me.lblAmount.Name = "lblAmount"
        Me.lblAmount.Size = New System.Drawing.Size(92, 16)
        Me.lblAmount.TabIndex = 8
        Me.lblAmount.Text = "Amount Used:"
        '
        'txtAmount
        '
        Me.txtAmount.Location = New System.Drawing.Point(116, 160)
        Me.txtAmount.MaxLength = 8
        Me.txtAmount.Name = "txtAmount"
        Me.txtAmount.Size = New System.Drawing.Size(120, 20)
        Me.txtAmount.TabIndex = 9
        '
        'btnOK
        '
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOK.Location = New System.Drawing.Point(44, 196)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(96, 24)
        Me.btnOK.TabIndex = 10
        Me.btnOK.Text = "OK"
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(148, 196)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(96, 24)
        Me.btnCancel.TabIndex = 11
        Me.btnCancel.Text = "Cancel"
        '
        'btnHelp
        '
        Me.btnHelp.CausesValidation = False
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnHelp.Location = New System.Drawing.Point(252, 196)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(96, 24)
        Me.btnHelp.TabIndex = 12
        Me.btnHelp.Text = "Help"
        '
        'txtBalance
        '
        Me.txtBalance.Location = New System.Drawing.Point(116, 76)
        Me.txtBalance.Name = "txtBalance"
        Me.txtBalance.ReadOnly = True
        Me.txtBalance.Size = New System.Drawing.Size(120, 20)
        Me.txtBalance.TabIndex = 13
        Me.txtBalance.TabStop = False
        '
        'lblBalance
        '
        Me.lblBalance.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblBalance.Location = New System.Drawing.Point(20, 80)
        Me.lblBalance.Name = "lblBalance"
        Me.lblBalance.Size = New System.Drawing.Size(92, 16)
        Me.lblBalance.TabIndex = 14
        Me.lblBalance.Text = "Leave Balance:"
        '
        'lblBalanceAmount
        '
        Me.lblBalanceAmount.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblBalanceAmount.Location = New System.Drawing.Point(118, 80)
        Me.lblBalanceAmount.Name = "lblBalanceAmount"
        Me.lblBalanceAmount.Size = New System.Drawing.Size(106, 12)
        Me.lblBalanceAmount.TabIndex = 15
        '
        'frmPyLvMod
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(366, 234)
        Me.Controls.Add(Me.lblBalanceAmount)
        Me.Controls.Add(Me.lblBalance)
        Me.Controls.Add(Me.txtBalance)
        Me.Controls.Add(Me.txtAmount)
        Me.Controls.Add(Me.txtLvType)
        Me.Controls.Add(Me.txtEmName)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.lblAmount)
        Me.Controls.Add(Me.lblEndingDate)
        Me.Controls.Add(Me.dtpEnding)
        Me.Controls.Add(Me.lblBeginningDate)
        Me.Controls.Add(Me.dtpBeginning)
        Me.Controls.Add(Me.lblLvType)
        Me.Controls.Add(Me.lblEmName)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmPyLvMod"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = " Leave Used"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

#End Region

End Class
End Namespace
