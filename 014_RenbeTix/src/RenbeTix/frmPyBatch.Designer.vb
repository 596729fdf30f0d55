Namespace RenbeTix
Partial Class frmPyBatch
    Inherits System.Windows.Forms.Form

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    '  Form Dsgnr Generated
    Friend WithEvents lblPayDate As System.Windows.Forms.Label
    Friend WithEvents txtPayDate As System.Windows.Forms.TextBox
    Friend WithEvents btnSetup As System.Windows.Forms.Button
    Friend WithEvents btnProcess As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents grd As RenbeTix.Controls.Grid
    Friend WithEvents btnReport As System.Windows.Forms.Button

    Private components As System.ComponentModel.IContainer

    '  NOTE: The following procedure is required by the Form Dsgnr
    '  It can be modified using the Form Dsgnr.  
    '  Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.lblPayDate = New System.Windows.Forms.Label
        Me.txtPayDate = New System.Windows.Forms.TextBox
        Me.grd = New RenbeTix.Controls.Grid
        Me.btnSetup = New System.Windows.Forms.Button
        Me.btnProcess = New System.Windows.Forms.Button
        Me.btnClose = New System.Windows.Forms.Button
        Me.btnHelp = New System.Windows.Forms.Button
        Me.btnReport = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'lblPayDate
        '
        Me.lblPayDate.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblPayDate.Location = New System.Drawing.Point(20, 20)
        Me.lblPayDate.Name = "lblPayDate"
        Me.lblPayDate.Size = New System.Drawing.Size(80, 16)
        Me.lblPayDate.TabIndex = 0
        Me.lblPayDate.Text = "Pay Date:"
        '
        'txtPayDate
        '
        Me.txtPayDate.Location = New System.Drawing.Point(104, 16)
        Me.txtPayDate.Name = "txtPayDate"
        Me.txtPayDate.ReadOnly = True
        Me.txtPayDate.Size = New System.Drawing.Size(120, 20)
        Me.txtPayDate.TabIndex = 1
        Me.txtPayDate.TabStop = False
        '
        'grd
        '
        Me.grd.CalculatorOn = False
        Me.grd.Columns = 16
        Me.grd.IsDoubleHeading = True
        Me.grd.Location = New System.Drawing.Point(20, 44)
        Me.grd.Name = "grd"
        Me.grd.Rows = 1
        Me.grd.RowsVisible = 19
        Me.grd.Size = New System.Drawing.Size(928, 340)
        Me.grd.TabIndex = 2
        '
        'btnSetup
        '
        Me.btnSetup.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSetup.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnSetup.Location = New System.Drawing.Point(210, 420)
        Me.btnSetup.Name = "btnSetup"
        Me.btnSetup.Size = New System.Drawing.Size(96, 24)
        Me.btnSetup.TabIndex = 5
        Me.btnSetup.Text = "Setup..."
        '
        'btnProcess
        '
        Me.btnProcess.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnProcess.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnProcess.Location = New System.Drawing.Point(2, 420)
        Me.btnProcess.Name = "btnProcess"
        Me.btnProcess.Size = New System.Drawing.Size(96, 24)
        Me.btnProcess.TabIndex = 3
        Me.btnProcess.Text = "Process"
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnClose.Location = New System.Drawing.Point(314, 420)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(96, 24)
        Me.btnClose.TabIndex = 6
        Me.btnClose.Text = "Close"
        '
        'btnHelp
        '
        Me.btnHelp.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnHelp.CausesValidation = False
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnHelp.Location = New System.Drawing.Point(418, 420)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(96, 24)
        Me.btnHelp.TabIndex = 7
        Me.btnHelp.Text = "Help"
        '
        'btnReport
        '
        Me.btnReport.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnReport.Enabled = False
        Me.btnReport.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnReport.Location = New System.Drawing.Point(106, 420)
        Me.btnReport.Name = "btnReport"
        Me.btnReport.Size = New System.Drawing.Size(96, 24)
        Me.btnReport.TabIndex = 4
        Me.btnReport.Text = "Report"
        '
        'frmPyBatch
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnClose
        Me.ClientSize = New System.Drawing.Size(536, 460)
        Me.Controls.Add(Me.btnReport)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnProcess)
        Me.Controls.Add(Me.btnSetup)
        Me.Controls.Add(Me.grd)
        Me.Controls.Add(Me.txtPayDate)
        Me.Controls.Add(Me.lblPayDate)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmPyBatch"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = " Batch Mode Payroll Data Entry"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class 'frmPyBatch
End Namespace 'RenbeTix
