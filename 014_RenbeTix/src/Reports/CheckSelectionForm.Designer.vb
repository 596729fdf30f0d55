Namespace Reports
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CheckSelectionForm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.DirectDepositLabel = New System.Windows.Forms.Label
        Me.grpSummary = New System.Windows.Forms.GroupBox
        Me.btnSummaryPost = New System.Windows.Forms.Button
        Me.btnSummaryEmail = New System.Windows.Forms.Button
        Me.btnSummaryDisplay = New System.Windows.Forms.Button
        Me.btnSummaryPrint = New System.Windows.Forms.Button
        Me.btnSummaryOptions = New System.Windows.Forms.Button
        Me.grpCheck = New System.Windows.Forms.GroupBox
        Me.btnCheckPost = New System.Windows.Forms.Button
        Me.btnCheckDisplay = New System.Windows.Forms.Button
        Me.btnCheckPrint = New System.Windows.Forms.Button
        Me.btnCheckOptions = New System.Windows.Forms.Button
        Me.btnAccount = New System.Windows.Forms.Button
        Me.btnHelp = New System.Windows.Forms.Button
        Me.btnClose = New System.Windows.Forms.Button
        Me.txtDate = New System.Windows.Forms.TextBox
        Me.lblDate = New System.Windows.Forms.Label
        Me.txtNumber = New System.Windows.Forms.TextBox
        Me.lblCheckNumber = New System.Windows.Forms.Label
        Me.txtAccount = New System.Windows.Forms.TextBox
        Me.lblAccount = New System.Windows.Forms.Label
        Me.txtAmount = New System.Windows.Forms.TextBox
        Me.lblAmount = New System.Windows.Forms.Label
        Me.txtPayee = New System.Windows.Forms.TextBox
        Me.lblPayee = New System.Windows.Forms.Label
        Me.grpSummary.SuspendLayout()
        Me.grpCheck.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblDD
        '
        Me.DirectDepositLabel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.DirectDepositLabel.Location = New System.Drawing.Point(244, 82)
        Me.DirectDepositLabel.Name = "lblDD"
        Me.DirectDepositLabel.Size = New System.Drawing.Size(156, 16)
        Me.DirectDepositLabel.TabIndex = 6
        '
        'grpSummary
        '
        Me.grpSummary.Controls.Add(Me.btnSummaryPost)
        Me.grpSummary.Controls.Add(Me.btnSummaryEmail)
        Me.grpSummary.Controls.Add(Me.btnSummaryDisplay)
        Me.grpSummary.Controls.Add(Me.btnSummaryPrint)
        Me.grpSummary.Controls.Add(Me.btnSummaryOptions)
        Me.grpSummary.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpSummary.Location = New System.Drawing.Point(274, 160)
        Me.grpSummary.Name = "grpSummary"
        Me.grpSummary.Size = New System.Drawing.Size(136, 183)
        Me.grpSummary.TabIndex = 13
        Me.grpSummary.TabStop = False
        Me.grpSummary.Text = "Summary"
        '
        'btnSummaryPost
        '
        Me.btnSummaryPost.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnSummaryPost.Location = New System.Drawing.Point(20, 84)
        Me.btnSummaryPost.Name = "btnSummaryPost"
        Me.btnSummaryPost.Size = New System.Drawing.Size(96, 24)
        Me.btnSummaryPost.TabIndex = 2
        Me.btnSummaryPost.Text = "Post"
        '
        'btnSummaryEmail
        '
        Me.btnSummaryEmail.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnSummaryEmail.Location = New System.Drawing.Point(20, 114)
        Me.btnSummaryEmail.Name = "btnSummaryEmail"
        Me.btnSummaryEmail.Size = New System.Drawing.Size(96, 24)
        Me.btnSummaryEmail.TabIndex = 3
        Me.btnSummaryEmail.Text = "Email"
        '
        'btnSummaryDisplay
        '
        Me.btnSummaryDisplay.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnSummaryDisplay.Location = New System.Drawing.Point(20, 24)
        Me.btnSummaryDisplay.Name = "btnSummaryDisplay"
        Me.btnSummaryDisplay.Size = New System.Drawing.Size(96, 24)
        Me.btnSummaryDisplay.TabIndex = 0
        Me.btnSummaryDisplay.Text = "Display"
        '
        'btnSummaryPrint
        '
        Me.btnSummaryPrint.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnSummaryPrint.Location = New System.Drawing.Point(20, 54)
        Me.btnSummaryPrint.Name = "btnSummaryPrint"
        Me.btnSummaryPrint.Size = New System.Drawing.Size(96, 24)
        Me.btnSummaryPrint.TabIndex = 1
        Me.btnSummaryPrint.Text = "Print"
        '
        'btnSummaryOptions
        '
        Me.btnSummaryOptions.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnSummaryOptions.Location = New System.Drawing.Point(20, 144)
        Me.btnSummaryOptions.Name = "btnSummaryOptions"
        Me.btnSummaryOptions.Size = New System.Drawing.Size(96, 24)
        Me.btnSummaryOptions.TabIndex = 4
        Me.btnSummaryOptions.Text = "Options..."
        '
        'grpCheck
        '
        Me.grpCheck.Controls.Add(Me.btnCheckPost)
        Me.grpCheck.Controls.Add(Me.btnCheckDisplay)
        Me.grpCheck.Controls.Add(Me.btnCheckPrint)
        Me.grpCheck.Controls.Add(Me.btnCheckOptions)
        Me.grpCheck.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpCheck.Location = New System.Drawing.Point(120, 160)
        Me.grpCheck.Name = "grpCheck"
        Me.grpCheck.Size = New System.Drawing.Size(136, 183)
        Me.grpCheck.TabIndex = 12
        Me.grpCheck.TabStop = False
        Me.grpCheck.Text = "Check"
        '
        'btnCheckPost
        '
        Me.btnCheckPost.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCheckPost.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCheckPost.Location = New System.Drawing.Point(20, 84)
        Me.btnCheckPost.Name = "btnCheckPost"
        Me.btnCheckPost.Size = New System.Drawing.Size(96, 24)
        Me.btnCheckPost.TabIndex = 2
        Me.btnCheckPost.Text = "Post"
        '
        'btnCheckDisplay
        '
        Me.btnCheckDisplay.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCheckDisplay.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCheckDisplay.Location = New System.Drawing.Point(20, 24)
        Me.btnCheckDisplay.Name = "btnCheckDisplay"
        Me.btnCheckDisplay.Size = New System.Drawing.Size(96, 24)
        Me.btnCheckDisplay.TabIndex = 0
        Me.btnCheckDisplay.Text = "Display"
        '
        'btnCheckPrint
        '
        Me.btnCheckPrint.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCheckPrint.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCheckPrint.Location = New System.Drawing.Point(20, 54)
        Me.btnCheckPrint.Name = "btnCheckPrint"
        Me.btnCheckPrint.Size = New System.Drawing.Size(96, 24)
        Me.btnCheckPrint.TabIndex = 1
        Me.btnCheckPrint.Text = "Print"
        '
        'btnCheckOptions
        '
        Me.btnCheckOptions.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCheckOptions.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCheckOptions.Location = New System.Drawing.Point(20, 114)
        Me.btnCheckOptions.Name = "btnCheckOptions"
        Me.btnCheckOptions.Size = New System.Drawing.Size(96, 24)
        Me.btnCheckOptions.TabIndex = 3
        Me.btnCheckOptions.Text = "Options..."
        '
        'btnAccount
        '
        Me.btnAccount.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnAccount.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnAccount.Location = New System.Drawing.Point(342, 104)
        Me.btnAccount.Name = "btnAccount"
        Me.btnAccount.Size = New System.Drawing.Size(104, 24)
        Me.btnAccount.TabIndex = 9
        Me.btnAccount.Text = "Setup Account...."
        '
        'btnHelp
        '
        Me.btnHelp.CausesValidation = False
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnHelp.Location = New System.Drawing.Point(342, 50)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(104, 24)
        Me.btnHelp.TabIndex = 15
        Me.btnHelp.Text = "Help"
        '
        'btnClose
        '
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnClose.Location = New System.Drawing.Point(342, 20)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(104, 24)
        Me.btnClose.TabIndex = 14
        Me.btnClose.Text = "Close"
        '
        'txtDate
        '
        Me.txtDate.Location = New System.Drawing.Point(120, 22)
        Me.txtDate.Name = "txtDate"
        Me.txtDate.ReadOnly = True
        Me.txtDate.Size = New System.Drawing.Size(112, 20)
        Me.txtDate.TabIndex = 1
        Me.txtDate.TabStop = False
        '
        'lblDate
        '
        Me.lblDate.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblDate.Location = New System.Drawing.Point(20, 26)
        Me.lblDate.Name = "lblDate"
        Me.lblDate.Size = New System.Drawing.Size(96, 16)
        Me.lblDate.TabIndex = 0
        Me.lblDate.Text = "Date:"
        '
        'txtNumber
        '
        Me.txtNumber.Location = New System.Drawing.Point(120, 134)
        Me.txtNumber.Name = "txtNumber"
        Me.txtNumber.Size = New System.Drawing.Size(112, 20)
        Me.txtNumber.TabIndex = 11
        '
        'lblCheckNumber
        '
        Me.lblCheckNumber.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblCheckNumber.Location = New System.Drawing.Point(20, 138)
        Me.lblCheckNumber.Name = "lblCheckNumber"
        Me.lblCheckNumber.Size = New System.Drawing.Size(96, 16)
        Me.lblCheckNumber.TabIndex = 10
        Me.lblCheckNumber.Text = "Check Number:"
        '
        'txtAccount
        '
        Me.txtAccount.Location = New System.Drawing.Point(120, 106)
        Me.txtAccount.Name = "txtAccount"
        Me.txtAccount.ReadOnly = True
        Me.txtAccount.Size = New System.Drawing.Size(216, 20)
        Me.txtAccount.TabIndex = 8
        Me.txtAccount.TabStop = False
        '
        'lblAccount
        '
        Me.lblAccount.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblAccount.Location = New System.Drawing.Point(20, 110)
        Me.lblAccount.Name = "lblAccount"
        Me.lblAccount.Size = New System.Drawing.Size(96, 16)
        Me.lblAccount.TabIndex = 7
        Me.lblAccount.Text = "Checking Account:"
        '
        'txtAmount
        '
        Me.txtAmount.Location = New System.Drawing.Point(120, 78)
        Me.txtAmount.Name = "txtAmount"
        Me.txtAmount.ReadOnly = True
        Me.txtAmount.Size = New System.Drawing.Size(112, 20)
        Me.txtAmount.TabIndex = 5
        Me.txtAmount.TabStop = False
        '
        'lblAmount
        '
        Me.lblAmount.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblAmount.Location = New System.Drawing.Point(20, 82)
        Me.lblAmount.Name = "lblAmount"
        Me.lblAmount.Size = New System.Drawing.Size(96, 16)
        Me.lblAmount.TabIndex = 4
        Me.lblAmount.Text = "Amount:"
        '
        'txtPayee
        '
        Me.txtPayee.Location = New System.Drawing.Point(120, 50)
        Me.txtPayee.Name = "txtPayee"
        Me.txtPayee.ReadOnly = True
        Me.txtPayee.Size = New System.Drawing.Size(216, 20)
        Me.txtPayee.TabIndex = 3
        Me.txtPayee.TabStop = False
        '
        'lblPayee
        '
        Me.lblPayee.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblPayee.Location = New System.Drawing.Point(20, 54)
        Me.lblPayee.Name = "lblPayee"
        Me.lblPayee.Size = New System.Drawing.Size(96, 16)
        Me.lblPayee.TabIndex = 2
        Me.lblPayee.Text = "Payee:"
        '
        'frmCkSel_Single
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnClose
        Me.ClientSize = New System.Drawing.Size(467, 365)
        Me.Controls.Add(Me.DirectDepositLabel)
        Me.Controls.Add(Me.grpSummary)
        Me.Controls.Add(Me.grpCheck)
        Me.Controls.Add(Me.btnAccount)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.txtDate)
        Me.Controls.Add(Me.lblDate)
        Me.Controls.Add(Me.txtNumber)
        Me.Controls.Add(Me.lblCheckNumber)
        Me.Controls.Add(Me.txtAccount)
        Me.Controls.Add(Me.lblAccount)
        Me.Controls.Add(Me.txtAmount)
        Me.Controls.Add(Me.lblAmount)
        Me.Controls.Add(Me.txtPayee)
        Me.Controls.Add(Me.lblPayee)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmCkSel_Single"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = " Print a Check"
        Me.grpSummary.ResumeLayout(False)
        Me.grpCheck.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents DirectDepositLabel As System.Windows.Forms.Label
    Friend WithEvents grpSummary As System.Windows.Forms.GroupBox
    Friend WithEvents btnSummaryEmail As System.Windows.Forms.Button
    Friend WithEvents btnSummaryDisplay As System.Windows.Forms.Button
    Friend WithEvents btnSummaryPrint As System.Windows.Forms.Button
    Friend WithEvents btnSummaryOptions As System.Windows.Forms.Button
    Friend WithEvents grpCheck As System.Windows.Forms.GroupBox
    Friend WithEvents btnCheckDisplay As System.Windows.Forms.Button
    Friend WithEvents btnCheckPrint As System.Windows.Forms.Button
    Friend WithEvents btnCheckOptions As System.Windows.Forms.Button
    Friend WithEvents btnAccount As System.Windows.Forms.Button
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents txtDate As System.Windows.Forms.TextBox
    Friend WithEvents lblDate As System.Windows.Forms.Label
    Friend WithEvents txtNumber As System.Windows.Forms.TextBox
    Friend WithEvents lblCheckNumber As System.Windows.Forms.Label
    Friend WithEvents txtAccount As System.Windows.Forms.TextBox
    Friend WithEvents lblAccount As System.Windows.Forms.Label
    Friend WithEvents txtAmount As System.Windows.Forms.TextBox
    Friend WithEvents lblAmount As System.Windows.Forms.Label
    Friend WithEvents txtPayee As System.Windows.Forms.TextBox
    Friend WithEvents lblPayee As System.Windows.Forms.Label
    Friend WithEvents btnSummaryPost As System.Windows.Forms.Button
    Friend WithEvents btnCheckPost As System.Windows.Forms.Button

End Class
End Namespace
