Namespace RenbeTix
Partial Class frmRxLayoutMod_Mini
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    Friend WithEvents txtPrinter As System.Windows.Forms.TextBox
    Friend WithEvents txtRpTitle As System.Windows.Forms.TextBox
    Friend WithEvents lblPrinter As System.Windows.Forms.Label
    Friend WithEvents lblRpTitle As System.Windows.Forms.Label
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents grpFont As System.Windows.Forms.GroupBox
    Friend WithEvents btnBodyFont As System.Windows.Forms.Button
    Friend WithEvents txtBodyFont As System.Windows.Forms.TextBox
    Friend WithEvents lblBodyFont As System.Windows.Forms.Label
    Friend WithEvents cboPaperSource As System.Windows.Forms.ComboBox
    Friend WithEvents lblSource As System.Windows.Forms.Label

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.txtPrinter = New System.Windows.Forms.TextBox
        Me.txtRpTitle = New System.Windows.Forms.TextBox
        Me.lblPrinter = New System.Windows.Forms.Label
        Me.lblRpTitle = New System.Windows.Forms.Label
        Me.btnHelp = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnOK = New System.Windows.Forms.Button
        Me.grpFont = New System.Windows.Forms.GroupBox
        Me.btnBodyFont = New System.Windows.Forms.Button
        Me.txtBodyFont = New System.Windows.Forms.TextBox
        Me.lblBodyFont = New System.Windows.Forms.Label
        Me.cboPaperSource = New System.Windows.Forms.ComboBox
        Me.lblSource = New System.Windows.Forms.Label
        Me.grpFont.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtPrinter
        '
        Me.txtPrinter.Location = New System.Drawing.Point(92, 40)
        Me.txtPrinter.Name = "txtPrinter"
        Me.txtPrinter.ReadOnly = True
        Me.txtPrinter.Size = New System.Drawing.Size(428, 20)
        Me.txtPrinter.TabIndex = 3
        Me.txtPrinter.TabStop = False
        '
        'txtRpTitle
        '
        Me.txtRpTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRpTitle.Location = New System.Drawing.Point(92, 16)
        Me.txtRpTitle.Name = "txtRpTitle"
        Me.txtRpTitle.ReadOnly = True
        Me.txtRpTitle.Size = New System.Drawing.Size(428, 20)
        Me.txtRpTitle.TabIndex = 1
        Me.txtRpTitle.TabStop = False
        '
        'lblPrinter
        '
        Me.lblPrinter.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblPrinter.Location = New System.Drawing.Point(16, 44)
        Me.lblPrinter.Name = "lblPrinter"
        Me.lblPrinter.Size = New System.Drawing.Size(72, 16)
        Me.lblPrinter.TabIndex = 2
        Me.lblPrinter.Text = "Printer:"
        '
        'lblRpTitle
        '
        Me.lblRpTitle.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblRpTitle.Location = New System.Drawing.Point(16, 20)
        Me.lblRpTitle.Name = "lblRpTitle"
        Me.lblRpTitle.Size = New System.Drawing.Size(72, 16)
        Me.lblRpTitle.TabIndex = 0
        Me.lblRpTitle.Text = "Report:"
        '
        'btnHelp
        '
        Me.btnHelp.CausesValidation = False
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnHelp.Location = New System.Drawing.Point(540, 80)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(96, 24)
        Me.btnHelp.TabIndex = 9
        Me.btnHelp.Text = "Help"
        '
        'btnCancel
        '
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(540, 48)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(96, 24)
        Me.btnCancel.TabIndex = 8
        Me.btnCancel.Text = "Cancel"
        '
        'btnOK
        '
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOK.Location = New System.Drawing.Point(540, 16)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(96, 24)
        Me.btnOK.TabIndex = 7
        Me.btnOK.Text = "OK"
        '
        'grpFont
        '
        Me.grpFont.Controls.Add(Me.btnBodyFont)
        Me.grpFont.Controls.Add(Me.txtBodyFont)
        Me.grpFont.Controls.Add(Me.lblBodyFont)
        Me.grpFont.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpFont.Location = New System.Drawing.Point(16, 100)
        Me.grpFont.Name = "grpFont"
        Me.grpFont.Size = New System.Drawing.Size(508, 76)
        Me.grpFont.TabIndex = 6
        Me.grpFont.TabStop = False
        Me.grpFont.Text = "Report Font Setup"
        '
        'btnBodyFont
        '
        Me.btnBodyFont.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnBodyFont.Location = New System.Drawing.Point(392, 28)
        Me.btnBodyFont.Name = "btnBodyFont"
        Me.btnBodyFont.Size = New System.Drawing.Size(96, 24)
        Me.btnBodyFont.TabIndex = 2
        Me.btnBodyFont.Text = "Font Setup..."
        '
        'txtBodyFont
        '
        Me.txtBodyFont.Location = New System.Drawing.Point(76, 28)
        Me.txtBodyFont.Name = "txtBodyFont"
        Me.txtBodyFont.ReadOnly = True
        Me.txtBodyFont.Size = New System.Drawing.Size(308, 20)
        Me.txtBodyFont.TabIndex = 1
        Me.txtBodyFont.TabStop = False
        '
        'lblBodyFont
        '
        Me.lblBodyFont.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblBodyFont.Location = New System.Drawing.Point(16, 32)
        Me.lblBodyFont.Name = "lblBodyFont"
        Me.lblBodyFont.Size = New System.Drawing.Size(56, 16)
        Me.lblBodyFont.TabIndex = 0
        Me.lblBodyFont.Text = "Data Font:"
        '
        'cboPaperSource
        '
        Me.cboPaperSource.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPaperSource.Location = New System.Drawing.Point(92, 64)
        Me.cboPaperSource.MaxDropDownItems = 20
        Me.cboPaperSource.Name = "cboPaperSource"
        Me.cboPaperSource.Size = New System.Drawing.Size(312, 21)
        Me.cboPaperSource.TabIndex = 5
        '
        'lblSource
        '
        Me.lblSource.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblSource.Location = New System.Drawing.Point(16, 68)
        Me.lblSource.Name = "lblSource"
        Me.lblSource.Size = New System.Drawing.Size(72, 16)
        Me.lblSource.TabIndex = 4
        Me.lblSource.Text = "Paper Source:"
        '
        'frmRxLayoutMod_Mini
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(654, 196)
        Me.Controls.Add(Me.lblSource)
        Me.Controls.Add(Me.cboPaperSource)
        Me.Controls.Add(Me.grpFont)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.txtPrinter)
        Me.Controls.Add(Me.txtRpTitle)
        Me.Controls.Add(Me.lblPrinter)
        Me.Controls.Add(Me.lblRpTitle)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmRxLayoutMod_Mini"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = " Report Layout"
        Me.grpFont.ResumeLayout(False)
        Me.grpFont.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
End Namespace
