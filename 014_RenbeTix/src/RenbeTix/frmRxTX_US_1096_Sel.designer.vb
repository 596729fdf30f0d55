Namespace RenbeTix
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRxTX_US_1096_Sel
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso Not components Is Nothing Then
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
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnOK = New System.Windows.Forms.Button
        Me.PensionRadio = New System.Windows.Forms.RadioButton
        Me.InterestRadio = New System.Windows.Forms.RadioButton
        Me.rdoDIV = New System.Windows.Forms.RadioButton
        Me.rdoMISC = New System.Windows.Forms.RadioButton
        Me.lblVerbiage = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(236, 162)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(96, 24)
        Me.btnCancel.TabIndex = 6
        Me.btnCancel.Text = "Cancel"
        '
        'btnOK
        '
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOK.Location = New System.Drawing.Point(132, 162)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(96, 24)
        Me.btnOK.TabIndex = 5
        Me.btnOK.Text = "OK"
        '
        'PensionRadio
        '
        Me.PensionRadio.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.PensionRadio.Location = New System.Drawing.Point(36, 122)
        Me.PensionRadio.Name = "PensionRadio"
        Me.PensionRadio.Size = New System.Drawing.Size(304, 16)
        Me.PensionRadio.TabIndex = 4
        Me.PensionRadio.Text = "Form 1099-R, Distributions from Pensions, Annuities, etc."
        '
        'InterestRadio
        '
        Me.InterestRadio.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.InterestRadio.Location = New System.Drawing.Point(36, 98)
        Me.InterestRadio.Name = "InterestRadio"
        Me.InterestRadio.Size = New System.Drawing.Size(304, 16)
        Me.InterestRadio.TabIndex = 3
        Me.InterestRadio.Text = "Form 1099-INT, Interest Income."
        '
        'rdoDIV
        '
        Me.rdoDIV.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoDIV.Location = New System.Drawing.Point(36, 74)
        Me.rdoDIV.Name = "rdoDIV"
        Me.rdoDIV.Size = New System.Drawing.Size(304, 16)
        Me.rdoDIV.TabIndex = 2
        Me.rdoDIV.Text = "Form 1099-DIV, Dividends and Distributions."
        '
        'rdoMISC
        '
        Me.rdoMISC.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoMISC.Location = New System.Drawing.Point(36, 50)
        Me.rdoMISC.Name = "rdoMISC"
        Me.rdoMISC.Size = New System.Drawing.Size(304, 16)
        Me.rdoMISC.TabIndex = 1
        Me.rdoMISC.Text = "Form 1099-MISC, Miscellaneous Income."
        '
        'lblVerbiage
        '
        Me.lblVerbiage.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblVerbiage.Location = New System.Drawing.Point(24, 22)
        Me.lblVerbiage.Name = "lblVerbiage"
        Me.lblVerbiage.Size = New System.Drawing.Size(304, 16)
        Me.lblVerbiage.TabIndex = 0
        Me.lblVerbiage.Text = "Select the type of Form 1099 to be included in this Form 1096."
        '
        'frmRxTX_US_1096_Sel
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(359, 204)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.PensionRadio)
        Me.Controls.Add(Me.InterestRadio)
        Me.Controls.Add(Me.rdoDIV)
        Me.Controls.Add(Me.rdoMISC)
        Me.Controls.Add(Me.lblVerbiage)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmRxTX_US_1096_Sel"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = " Form 1096 Selection"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents PensionRadio As System.Windows.Forms.RadioButton
    Friend WithEvents InterestRadio As System.Windows.Forms.RadioButton
    Friend WithEvents rdoDIV As System.Windows.Forms.RadioButton
    Friend WithEvents rdoMISC As System.Windows.Forms.RadioButton
    Friend WithEvents lblVerbiage As System.Windows.Forms.Label
End Class
End Namespace
