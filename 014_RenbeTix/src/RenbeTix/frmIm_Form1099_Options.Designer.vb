Namespace RenbeTix
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmIm_Form1099_Options
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents rdoExisting_Skip As System.Windows.Forms.RadioButton
    Friend WithEvents grpExistingPyRecord As System.Windows.Forms.GroupBox
    Friend WithEvents rdoExisting_Doubleup As System.Windows.Forms.RadioButton
    Friend WithEvents grpNetPay As System.Windows.Forms.GroupBox
    Friend WithEvents chkZeroNet As System.Windows.Forms.CheckBox
    Friend WithEvents chkNegativeNet As System.Windows.Forms.CheckBox
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.rdoExisting_Skip = New System.Windows.Forms.RadioButton
        Me.grpExistingPyRecord = New System.Windows.Forms.GroupBox
        Me.rdoExisting_Doubleup = New System.Windows.Forms.RadioButton
        Me.grpNetPay = New System.Windows.Forms.GroupBox
        Me.chkNegativeNet = New System.Windows.Forms.CheckBox
        Me.chkZeroNet = New System.Windows.Forms.CheckBox
        Me.grpExistingPyRecord.SuspendLayout()
        Me.grpNetPay.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnOK
        '
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOK.Location = New System.Drawing.Point(172, 232)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(96, 24)
        Me.btnOK.TabIndex = 2
        Me.btnOK.Text = "OK"
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(276, 232)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(96, 24)
        Me.btnCancel.TabIndex = 3
        Me.btnCancel.Text = "Cancel"
        '
        'rdoExisting_Skip
        '
        Me.rdoExisting_Skip.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoExisting_Skip.Location = New System.Drawing.Point(20, 28)
        Me.rdoExisting_Skip.Name = "rdoExisting_Skip"
        Me.rdoExisting_Skip.Size = New System.Drawing.Size(316, 16)
        Me.rdoExisting_Skip.TabIndex = 0
        Me.rdoExisting_Skip.Text = "Skip recipients with existing Form 1099 records."
        '
        'grpExistingPyRecord
        '
        Me.grpExistingPyRecord.Controls.Add(Me.rdoExisting_Doubleup)
        Me.grpExistingPyRecord.Controls.Add(Me.rdoExisting_Skip)
        Me.grpExistingPyRecord.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpExistingPyRecord.Location = New System.Drawing.Point(16, 16)
        Me.grpExistingPyRecord.Name = "grpExistingPyRecord"
        Me.grpExistingPyRecord.Size = New System.Drawing.Size(356, 96)
        Me.grpExistingPyRecord.TabIndex = 0
        Me.grpExistingPyRecord.TabStop = False
        Me.grpExistingPyRecord.Text = "Existing Form 1099 Record"
        '
        'rdoExisting_Doubleup
        '
        Me.rdoExisting_Doubleup.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoExisting_Doubleup.Location = New System.Drawing.Point(20, 52)
        Me.rdoExisting_Doubleup.Name = "rdoExisting_Doubleup"
        Me.rdoExisting_Doubleup.Size = New System.Drawing.Size(316, 28)
        Me.rdoExisting_Doubleup.TabIndex = 1
        Me.rdoExisting_Doubleup.Text = "Add an additional new Form 1099 record for any recipient with an existing Form 10" & _
            "99 record."
        '
        'grpNetPay
        '
        Me.grpNetPay.Controls.Add(Me.chkNegativeNet)
        Me.grpNetPay.Controls.Add(Me.chkZeroNet)
        Me.grpNetPay.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpNetPay.Location = New System.Drawing.Point(16, 132)
        Me.grpNetPay.Name = "grpNetPay"
        Me.grpNetPay.Size = New System.Drawing.Size(356, 84)
        Me.grpNetPay.TabIndex = 1
        Me.grpNetPay.TabStop = False
        Me.grpNetPay.Text = "Net Pay"
        '
        'chkNegativeNet
        '
        Me.chkNegativeNet.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkNegativeNet.Location = New System.Drawing.Point(20, 52)
        Me.chkNegativeNet.Name = "chkNegativeNet"
        Me.chkNegativeNet.Size = New System.Drawing.Size(312, 16)
        Me.chkNegativeNet.TabIndex = 1
        Me.chkNegativeNet.Text = "Skip data that results in negative net pay."
        '
        'chkZeroNet
        '
        Me.chkZeroNet.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkZeroNet.Location = New System.Drawing.Point(20, 28)
        Me.chkZeroNet.Name = "chkZeroNet"
        Me.chkZeroNet.Size = New System.Drawing.Size(312, 16)
        Me.chkZeroNet.TabIndex = 0
        Me.chkZeroNet.Text = "Skip data that results in zero net pay."
        '
        'frmIm_Form1099_Options
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(390, 276)
        Me.Controls.Add(Me.grpNetPay)
        Me.Controls.Add(Me.grpExistingPyRecord)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmIm_Form1099_Options"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = " Form 1099 Import Options"
        Me.grpExistingPyRecord.ResumeLayout(False)
        Me.grpNetPay.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
End Namespace
