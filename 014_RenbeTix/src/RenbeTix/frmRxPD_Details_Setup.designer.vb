Namespace RenbeTix
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRxPD_Details_Setup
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
        Me.chkCoPaid_Ded = New System.Windows.Forms.CheckBox
        Me.chkCheck = New System.Windows.Forms.CheckBox
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnOK = New System.Windows.Forms.Button
        Me.chkCoPaid_Tax = New System.Windows.Forms.CheckBox
        Me.chkLeave = New System.Windows.Forms.CheckBox
        Me.chkEmNumber = New System.Windows.Forms.CheckBox
        Me.chkSSAN = New System.Windows.Forms.CheckBox
        Me.SuspendLayout()
        '
        'chkCoPaid_Ded
        '
        Me.chkCoPaid_Ded.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkCoPaid_Ded.Location = New System.Drawing.Point(22, 126)
        Me.chkCoPaid_Ded.Name = "chkCoPaid_Ded"
        Me.chkCoPaid_Ded.Size = New System.Drawing.Size(256, 20)
        Me.chkCoPaid_Ded.TabIndex = 4
        Me.chkCoPaid_Ded.Text = "Include company-paid deduction items."
        '
        'chkCheck
        '
        Me.chkCheck.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkCheck.Location = New System.Drawing.Point(22, 152)
        Me.chkCheck.Name = "chkCheck"
        Me.chkCheck.Size = New System.Drawing.Size(256, 20)
        Me.chkCheck.TabIndex = 5
        Me.chkCheck.Text = "Include the check number."
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(220, 188)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(96, 24)
        Me.btnCancel.TabIndex = 7
        Me.btnCancel.Text = "Cancel"
        '
        'btnOK
        '
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOK.Location = New System.Drawing.Point(116, 188)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(96, 24)
        Me.btnOK.TabIndex = 6
        Me.btnOK.Text = "OK"
        '
        'chkCoPaid_Tax
        '
        Me.chkCoPaid_Tax.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkCoPaid_Tax.Location = New System.Drawing.Point(22, 100)
        Me.chkCoPaid_Tax.Name = "chkCoPaid_Tax"
        Me.chkCoPaid_Tax.Size = New System.Drawing.Size(256, 20)
        Me.chkCoPaid_Tax.TabIndex = 3
        Me.chkCoPaid_Tax.Text = "Include company-paid tax items."
        '
        'chkLeave
        '
        Me.chkLeave.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkLeave.Location = New System.Drawing.Point(22, 74)
        Me.chkLeave.Name = "chkLeave"
        Me.chkLeave.Size = New System.Drawing.Size(256, 20)
        Me.chkLeave.TabIndex = 2
        Me.chkLeave.Text = "Include leave information."
        '
        'chkEmNumber
        '
        Me.chkEmNumber.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkEmNumber.Location = New System.Drawing.Point(22, 48)
        Me.chkEmNumber.Name = "chkEmNumber"
        Me.chkEmNumber.Size = New System.Drawing.Size(256, 20)
        Me.chkEmNumber.TabIndex = 1
        Me.chkEmNumber.Text = "Include each employee's employee number."
        '
        'chkSSAN
        '
        Me.chkSSAN.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkSSAN.Location = New System.Drawing.Point(22, 22)
        Me.chkSSAN.Name = "chkSSAN"
        Me.chkSSAN.Size = New System.Drawing.Size(256, 20)
        Me.chkSSAN.TabIndex = 0
        Me.chkSSAN.Text = "Include each employee's social security number."
        '
        'frmRxPD_Details_Setup
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(338, 234)
        Me.Controls.Add(Me.chkCoPaid_Ded)
        Me.Controls.Add(Me.chkCheck)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.chkCoPaid_Tax)
        Me.Controls.Add(Me.chkLeave)
        Me.Controls.Add(Me.chkEmNumber)
        Me.Controls.Add(Me.chkSSAN)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmRxPD_Details_Setup"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = " Paydate Detail Report Setup"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents chkCoPaid_Ded As System.Windows.Forms.CheckBox
    Friend WithEvents chkCheck As System.Windows.Forms.CheckBox
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents chkCoPaid_Tax As System.Windows.Forms.CheckBox
    Friend WithEvents chkLeave As System.Windows.Forms.CheckBox
    Friend WithEvents chkEmNumber As System.Windows.Forms.CheckBox
    Friend WithEvents chkSSAN As System.Windows.Forms.CheckBox
End Class
End Namespace
