Namespace Reports
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class IncomeTaxReportSetupForm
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
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnOK = New System.Windows.Forms.Button
        Me.rdoQuarter = New System.Windows.Forms.RadioButton
        Me.rdoMonth = New System.Windows.Forms.RadioButton
        Me.rdoPaydate = New System.Windows.Forms.RadioButton
        Me.chkIncludeAccountNumber = New System.Windows.Forms.CheckBox
        Me.chkIncludeFEIN = New System.Windows.Forms.CheckBox
        Me.lblTitle = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(269, 195)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(96, 24)
        Me.btnCancel.TabIndex = 7
        Me.btnCancel.Text = "Cancel"
        '
        'btnOK
        '
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOK.Location = New System.Drawing.Point(165, 195)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(96, 24)
        Me.btnOK.TabIndex = 6
        Me.btnOK.Text = "OK"
        '
        'rdoQuarter
        '
        Me.rdoQuarter.AutoSize = True
        Me.rdoQuarter.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoQuarter.Location = New System.Drawing.Point(21, 155)
        Me.rdoQuarter.Name = "rdoQuarter"
        Me.rdoQuarter.Size = New System.Drawing.Size(200, 18)
        Me.rdoQuarter.TabIndex = 5
        Me.rdoQuarter.Text = "Display data summarized by quarter."
        '
        'rdoMonth
        '
        Me.rdoMonth.AutoSize = True
        Me.rdoMonth.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoMonth.Location = New System.Drawing.Point(21, 135)
        Me.rdoMonth.Name = "rdoMonth"
        Me.rdoMonth.Size = New System.Drawing.Size(196, 18)
        Me.rdoMonth.TabIndex = 4
        Me.rdoMonth.Text = "Display data summarized by month."
        '
        'rdoPaydate
        '
        Me.rdoPaydate.AutoSize = True
        Me.rdoPaydate.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoPaydate.Location = New System.Drawing.Point(21, 115)
        Me.rdoPaydate.Name = "rdoPaydate"
        Me.rdoPaydate.Size = New System.Drawing.Size(147, 18)
        Me.rdoPaydate.TabIndex = 3
        Me.rdoPaydate.Text = "Display data by paydate."
        '
        'chkIncludeAccountNumber
        '
        Me.chkIncludeAccountNumber.AutoSize = True
        Me.chkIncludeAccountNumber.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkIncludeAccountNumber.Location = New System.Drawing.Point(21, 91)
        Me.chkIncludeAccountNumber.Name = "chkIncludeAccountNumber"
        Me.chkIncludeAccountNumber.Size = New System.Drawing.Size(248, 18)
        Me.chkIncludeAccountNumber.TabIndex = 2
        Me.chkIncludeAccountNumber.Text = "Include the state income tax account number."
        '
        'chkIncludeFEIN
        '
        Me.chkIncludeFEIN.AutoSize = True
        Me.chkIncludeFEIN.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkIncludeFEIN.Location = New System.Drawing.Point(21, 71)
        Me.chkIncludeFEIN.Name = "chkIncludeFEIN"
        Me.chkIncludeFEIN.Size = New System.Drawing.Size(268, 18)
        Me.chkIncludeFEIN.TabIndex = 1
        Me.chkIncludeFEIN.Text = "Include the federal employer identification number."
        '
        'lblTitle
        '
        Me.lblTitle.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.Location = New System.Drawing.Point(21, 15)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(344, 49)
        Me.lblTitle.TabIndex = 0
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'frmRxTX_XX_WH_Setup
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(384, 231)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.rdoQuarter)
        Me.Controls.Add(Me.rdoMonth)
        Me.Controls.Add(Me.rdoPaydate)
        Me.Controls.Add(Me.chkIncludeAccountNumber)
        Me.Controls.Add(Me.chkIncludeFEIN)
        Me.Controls.Add(Me.lblTitle)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmRxTX_XX_WH_Setup"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = " Income Tax Report Setup"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents rdoQuarter As System.Windows.Forms.RadioButton
    Friend WithEvents rdoMonth As System.Windows.Forms.RadioButton
    Friend WithEvents rdoPaydate As System.Windows.Forms.RadioButton
    Friend WithEvents chkIncludeAccountNumber As System.Windows.Forms.CheckBox
    Friend WithEvents chkIncludeFEIN As System.Windows.Forms.CheckBox
    Friend WithEvents lblTitle As System.Windows.Forms.Label
End Class
End Namespace
