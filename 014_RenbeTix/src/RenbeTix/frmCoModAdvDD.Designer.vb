Namespace RenbeTix
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCoModAdvDD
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnHelp = New System.Windows.Forms.Button
        Me.grpCompanyId = New System.Windows.Forms.GroupBox
        Me.txtAssigned = New System.Windows.Forms.TextBox
        Me.lblAssigned = New System.Windows.Forms.Label
        Me.rdoUseAssigned = New System.Windows.Forms.RadioButton
        Me.txtDUNS = New System.Windows.Forms.TextBox
        Me.lblDUNS = New System.Windows.Forms.Label
        Me.rdoUseDUNS = New System.Windows.Forms.RadioButton
        Me.rdoUseEIN = New System.Windows.Forms.RadioButton
        Me.txtPayroll = New System.Windows.Forms.TextBox
        Me.lblPayroll = New System.Windows.Forms.Label
        Me.grpDescription = New System.Windows.Forms.GroupBox
        Me.txt1099R = New System.Windows.Forms.TextBox
        Me.lbl1099R = New System.Windows.Forms.Label
        Me.txt1099INT = New System.Windows.Forms.TextBox
        Me.lbl1099INT = New System.Windows.Forms.Label
        Me.txt1099DIV = New System.Windows.Forms.TextBox
        Me.lbl1099DIV = New System.Windows.Forms.Label
        Me.txt1099MISC = New System.Windows.Forms.TextBox
        Me.lbl1099MISC = New System.Windows.Forms.Label
        Me.txtDed = New System.Windows.Forms.TextBox
        Me.lblDed = New System.Windows.Forms.Label
        Me.txtTax = New System.Windows.Forms.TextBox
        Me.lblTax = New System.Windows.Forms.Label
        Me.grpClass = New System.Windows.Forms.GroupBox
        Me.cboClassDed = New System.Windows.Forms.ComboBox
        Me.lblClassDed = New System.Windows.Forms.Label
        Me.lblClassTax = New System.Windows.Forms.Label
        Me.cboClassTax = New System.Windows.Forms.ComboBox
        Me.grpDiscretionary = New System.Windows.Forms.GroupBox
        Me.txtDisc = New System.Windows.Forms.TextBox
        Me.lblDisc = New System.Windows.Forms.Label
        Me.grpCompanyId.SuspendLayout()
        Me.grpDescription.SuspendLayout()
        Me.grpClass.SuspendLayout()
        Me.grpDiscretionary.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnOK
        '
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOK.Location = New System.Drawing.Point(348, 20)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(96, 24)
        Me.btnOK.TabIndex = 4
        Me.btnOK.Text = "OK"
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(348, 52)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(96, 24)
        Me.btnCancel.TabIndex = 5
        Me.btnCancel.Text = "Cancel"
        '
        'btnHelp
        '
        Me.btnHelp.CausesValidation = False
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnHelp.Location = New System.Drawing.Point(348, 84)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(96, 24)
        Me.btnHelp.TabIndex = 6
        Me.btnHelp.Text = "Help"
        '
        'grpCompanyId
        '
        Me.grpCompanyId.Controls.Add(Me.txtAssigned)
        Me.grpCompanyId.Controls.Add(Me.lblAssigned)
        Me.grpCompanyId.Controls.Add(Me.rdoUseAssigned)
        Me.grpCompanyId.Controls.Add(Me.txtDUNS)
        Me.grpCompanyId.Controls.Add(Me.lblDUNS)
        Me.grpCompanyId.Controls.Add(Me.rdoUseDUNS)
        Me.grpCompanyId.Controls.Add(Me.rdoUseEIN)
        Me.grpCompanyId.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpCompanyId.Location = New System.Drawing.Point(20, 86)
        Me.grpCompanyId.Name = "grpCompanyId"
        Me.grpCompanyId.Size = New System.Drawing.Size(308, 142)
        Me.grpCompanyId.TabIndex = 1
        Me.grpCompanyId.TabStop = False
        Me.grpCompanyId.Text = "Company Identification (Company/Batch Record, Field 5)"
        '
        'txtAssigned
        '
        Me.txtAssigned.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtAssigned.Enabled = False
        Me.txtAssigned.Location = New System.Drawing.Point(124, 108)
        Me.txtAssigned.MaxLength = 9
        Me.txtAssigned.Name = "txtAssigned"
        Me.txtAssigned.Size = New System.Drawing.Size(96, 20)
        Me.txtAssigned.TabIndex = 6
        '
        'lblAssigned
        '
        Me.lblAssigned.Enabled = False
        Me.lblAssigned.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblAssigned.Location = New System.Drawing.Point(32, 111)
        Me.lblAssigned.Name = "lblAssigned"
        Me.lblAssigned.Size = New System.Drawing.Size(88, 16)
        Me.lblAssigned.TabIndex = 5
        Me.lblAssigned.Text = "Assigned Number:"
        '
        'rdoUseAssigned
        '
        Me.rdoUseAssigned.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoUseAssigned.Location = New System.Drawing.Point(16, 88)
        Me.rdoUseAssigned.Name = "rdoUseAssigned"
        Me.rdoUseAssigned.Size = New System.Drawing.Size(276, 16)
        Me.rdoUseAssigned.TabIndex = 4
        Me.rdoUseAssigned.Text = "Use an assigned number (leading '9')."
        '
        'txtDUNS
        '
        Me.txtDUNS.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtDUNS.Enabled = False
        Me.txtDUNS.Location = New System.Drawing.Point(124, 64)
        Me.txtDUNS.MaxLength = 9
        Me.txtDUNS.Name = "txtDUNS"
        Me.txtDUNS.Size = New System.Drawing.Size(96, 20)
        Me.txtDUNS.TabIndex = 3
        '
        'lblDUNS
        '
        Me.lblDUNS.Enabled = False
        Me.lblDUNS.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblDUNS.Location = New System.Drawing.Point(32, 67)
        Me.lblDUNS.Name = "lblDUNS"
        Me.lblDUNS.Size = New System.Drawing.Size(88, 16)
        Me.lblDUNS.TabIndex = 2
        Me.lblDUNS.Text = "DUNS:"
        '
        'rdoUseDUNS
        '
        Me.rdoUseDUNS.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoUseDUNS.Location = New System.Drawing.Point(16, 44)
        Me.rdoUseDUNS.Name = "rdoUseDUNS"
        Me.rdoUseDUNS.Size = New System.Drawing.Size(276, 16)
        Me.rdoUseDUNS.TabIndex = 1
        Me.rdoUseDUNS.Text = "Use Data Universal Numbering System (leading '3')"
        '
        'rdoUseEIN
        '
        Me.rdoUseEIN.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoUseEIN.Location = New System.Drawing.Point(16, 24)
        Me.rdoUseEIN.Name = "rdoUseEIN"
        Me.rdoUseEIN.Size = New System.Drawing.Size(276, 16)
        Me.rdoUseEIN.TabIndex = 0
        Me.rdoUseEIN.Text = "Use the company federal EIN (leading '1')."
        '
        'txtPayroll
        '
        Me.txtPayroll.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtPayroll.Location = New System.Drawing.Point(124, 24)
        Me.txtPayroll.MaxLength = 10
        Me.txtPayroll.Name = "txtPayroll"
        Me.txtPayroll.Size = New System.Drawing.Size(84, 20)
        Me.txtPayroll.TabIndex = 1
        '
        'lblPayroll
        '
        Me.lblPayroll.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblPayroll.Location = New System.Drawing.Point(13, 28)
        Me.lblPayroll.Name = "lblPayroll"
        Me.lblPayroll.Size = New System.Drawing.Size(100, 16)
        Me.lblPayroll.TabIndex = 0
        Me.lblPayroll.Text = "Payroll:"
        '
        'grpDescription
        '
        Me.grpDescription.Controls.Add(Me.txt1099R)
        Me.grpDescription.Controls.Add(Me.lbl1099R)
        Me.grpDescription.Controls.Add(Me.txt1099INT)
        Me.grpDescription.Controls.Add(Me.lbl1099INT)
        Me.grpDescription.Controls.Add(Me.txt1099DIV)
        Me.grpDescription.Controls.Add(Me.lbl1099DIV)
        Me.grpDescription.Controls.Add(Me.txt1099MISC)
        Me.grpDescription.Controls.Add(Me.lbl1099MISC)
        Me.grpDescription.Controls.Add(Me.txtDed)
        Me.grpDescription.Controls.Add(Me.lblDed)
        Me.grpDescription.Controls.Add(Me.txtTax)
        Me.grpDescription.Controls.Add(Me.lblTax)
        Me.grpDescription.Controls.Add(Me.txtPayroll)
        Me.grpDescription.Controls.Add(Me.lblPayroll)
        Me.grpDescription.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpDescription.Location = New System.Drawing.Point(20, 306)
        Me.grpDescription.Name = "grpDescription"
        Me.grpDescription.Size = New System.Drawing.Size(424, 125)
        Me.grpDescription.TabIndex = 3
        Me.grpDescription.TabStop = False
        Me.grpDescription.Text = "Entry Description (Company/Batch Record Field 7)"
        '
        'txt1099R
        '
        Me.txt1099R.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txt1099R.Location = New System.Drawing.Point(320, 90)
        Me.txt1099R.MaxLength = 10
        Me.txt1099R.Name = "txt1099R"
        Me.txt1099R.Size = New System.Drawing.Size(84, 20)
        Me.txt1099R.TabIndex = 13
        '
        'lbl1099R
        '
        Me.lbl1099R.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lbl1099R.Location = New System.Drawing.Point(232, 93)
        Me.lbl1099R.Name = "lbl1099R"
        Me.lbl1099R.Size = New System.Drawing.Size(84, 16)
        Me.lbl1099R.TabIndex = 12
        Me.lbl1099R.Text = "Form 1099-R:"
        '
        'txt1099INT
        '
        Me.txt1099INT.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txt1099INT.Location = New System.Drawing.Point(320, 68)
        Me.txt1099INT.MaxLength = 10
        Me.txt1099INT.Name = "txt1099INT"
        Me.txt1099INT.Size = New System.Drawing.Size(84, 20)
        Me.txt1099INT.TabIndex = 11
        '
        'lbl1099INT
        '
        Me.lbl1099INT.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lbl1099INT.Location = New System.Drawing.Point(232, 71)
        Me.lbl1099INT.Name = "lbl1099INT"
        Me.lbl1099INT.Size = New System.Drawing.Size(84, 16)
        Me.lbl1099INT.TabIndex = 10
        Me.lbl1099INT.Text = "Form 1099-INT:"
        '
        'txt1099DIV
        '
        Me.txt1099DIV.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txt1099DIV.Location = New System.Drawing.Point(320, 46)
        Me.txt1099DIV.MaxLength = 10
        Me.txt1099DIV.Name = "txt1099DIV"
        Me.txt1099DIV.Size = New System.Drawing.Size(84, 20)
        Me.txt1099DIV.TabIndex = 9
        '
        'lbl1099DIV
        '
        Me.lbl1099DIV.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lbl1099DIV.Location = New System.Drawing.Point(232, 49)
        Me.lbl1099DIV.Name = "lbl1099DIV"
        Me.lbl1099DIV.Size = New System.Drawing.Size(84, 16)
        Me.lbl1099DIV.TabIndex = 8
        Me.lbl1099DIV.Text = "Form 1099-DIV:"
        '
        'txt1099MISC
        '
        Me.txt1099MISC.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txt1099MISC.Location = New System.Drawing.Point(320, 24)
        Me.txt1099MISC.MaxLength = 10
        Me.txt1099MISC.Name = "txt1099MISC"
        Me.txt1099MISC.Size = New System.Drawing.Size(84, 20)
        Me.txt1099MISC.TabIndex = 7
        '
        'lbl1099MISC
        '
        Me.lbl1099MISC.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lbl1099MISC.Location = New System.Drawing.Point(232, 28)
        Me.lbl1099MISC.Name = "lbl1099MISC"
        Me.lbl1099MISC.Size = New System.Drawing.Size(84, 16)
        Me.lbl1099MISC.TabIndex = 6
        Me.lbl1099MISC.Text = "Form 1099-MISC:"
        '
        'txtDed
        '
        Me.txtDed.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtDed.Location = New System.Drawing.Point(124, 68)
        Me.txtDed.MaxLength = 10
        Me.txtDed.Name = "txtDed"
        Me.txtDed.Size = New System.Drawing.Size(84, 20)
        Me.txtDed.TabIndex = 5
        '
        'lblDed
        '
        Me.lblDed.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblDed.Location = New System.Drawing.Point(13, 71)
        Me.lblDed.Name = "lblDed"
        Me.lblDed.Size = New System.Drawing.Size(104, 16)
        Me.lblDed.TabIndex = 4
        Me.lblDed.Text = "Deduction Payments:"
        '
        'txtTax
        '
        Me.txtTax.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtTax.Location = New System.Drawing.Point(124, 46)
        Me.txtTax.MaxLength = 10
        Me.txtTax.Name = "txtTax"
        Me.txtTax.Size = New System.Drawing.Size(84, 20)
        Me.txtTax.TabIndex = 3
        '
        'lblTax
        '
        Me.lblTax.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblTax.Location = New System.Drawing.Point(13, 49)
        Me.lblTax.Name = "lblTax"
        Me.lblTax.Size = New System.Drawing.Size(100, 16)
        Me.lblTax.TabIndex = 2
        Me.lblTax.Text = "Tax Deposits:"
        '
        'grpClass
        '
        Me.grpClass.Controls.Add(Me.cboClassDed)
        Me.grpClass.Controls.Add(Me.lblClassDed)
        Me.grpClass.Controls.Add(Me.lblClassTax)
        Me.grpClass.Controls.Add(Me.cboClassTax)
        Me.grpClass.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpClass.Location = New System.Drawing.Point(20, 234)
        Me.grpClass.Name = "grpClass"
        Me.grpClass.Size = New System.Drawing.Size(424, 66)
        Me.grpClass.TabIndex = 2
        Me.grpClass.TabStop = False
        Me.grpClass.Text = "Standard Entry Class (Company/Batch Record Field 6)"
        '
        'cboClassDed
        '
        Me.cboClassDed.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboClassDed.Items.AddRange(New Object() {"PPD", "CCD"})
        Me.cboClassDed.Location = New System.Drawing.Point(320, 25)
        Me.cboClassDed.Name = "cboClassDed"
        Me.cboClassDed.Size = New System.Drawing.Size(68, 21)
        Me.cboClassDed.TabIndex = 3
        '
        'lblClassDed
        '
        Me.lblClassDed.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblClassDed.Location = New System.Drawing.Point(209, 28)
        Me.lblClassDed.Name = "lblClassDed"
        Me.lblClassDed.Size = New System.Drawing.Size(104, 16)
        Me.lblClassDed.TabIndex = 2
        Me.lblClassDed.Text = "Deduction Payments:"
        '
        'lblClassTax
        '
        Me.lblClassTax.AutoSize = True
        Me.lblClassTax.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblClassTax.Location = New System.Drawing.Point(13, 28)
        Me.lblClassTax.Name = "lblClassTax"
        Me.lblClassTax.Size = New System.Drawing.Size(72, 13)
        Me.lblClassTax.TabIndex = 0
        Me.lblClassTax.Text = "Tax Deposits:"
        '
        'cboClassTax
        '
        Me.cboClassTax.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboClassTax.Items.AddRange(New Object() {"PPD", "CCD"})
        Me.cboClassTax.Location = New System.Drawing.Point(124, 24)
        Me.cboClassTax.Name = "cboClassTax"
        Me.cboClassTax.Size = New System.Drawing.Size(68, 21)
        Me.cboClassTax.TabIndex = 1
        '
        'grpDiscretionary
        '
        Me.grpDiscretionary.Controls.Add(Me.txtDisc)
        Me.grpDiscretionary.Controls.Add(Me.lblDisc)
        Me.grpDiscretionary.Location = New System.Drawing.Point(20, 20)
        Me.grpDiscretionary.Name = "grpDiscretionary"
        Me.grpDiscretionary.Size = New System.Drawing.Size(308, 60)
        Me.grpDiscretionary.TabIndex = 0
        Me.grpDiscretionary.TabStop = False
        Me.grpDiscretionary.Text = "Discretionary Data (Company/Batch Record, Field 4)"
        '
        'txtDisc
        '
        Me.txtDisc.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtDisc.Location = New System.Drawing.Point(124, 25)
        Me.txtDisc.MaxLength = 20
        Me.txtDisc.Name = "txtDisc"
        Me.txtDisc.Size = New System.Drawing.Size(153, 20)
        Me.txtDisc.TabIndex = 1
        '
        'lblDisc
        '
        Me.lblDisc.AutoSize = True
        Me.lblDisc.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblDisc.Location = New System.Drawing.Point(13, 28)
        Me.lblDisc.Name = "lblDisc"
        Me.lblDisc.Size = New System.Drawing.Size(97, 13)
        Me.lblDisc.TabIndex = 0
        Me.lblDisc.Text = "Discretionary Data:"
        '
        'frmCoModAdvDD
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(462, 447)
        Me.Controls.Add(Me.grpDiscretionary)
        Me.Controls.Add(Me.grpClass)
        Me.Controls.Add(Me.grpCompanyId)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.grpDescription)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmCoModAdvDD"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = " Company Setup - Advanced Direct Deposit Settings"
        Me.grpCompanyId.ResumeLayout(False)
        Me.grpCompanyId.PerformLayout()
        Me.grpDescription.ResumeLayout(False)
        Me.grpDescription.PerformLayout()
        Me.grpClass.ResumeLayout(False)
        Me.grpClass.PerformLayout()
        Me.grpDiscretionary.ResumeLayout(False)
        Me.grpDiscretionary.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents grpCompanyId As System.Windows.Forms.GroupBox
    Friend WithEvents rdoUseDUNS As System.Windows.Forms.RadioButton
    Friend WithEvents lblDUNS As System.Windows.Forms.Label
    Friend WithEvents txtDUNS As System.Windows.Forms.TextBox
    Friend WithEvents rdoUseAssigned As System.Windows.Forms.RadioButton
    Friend WithEvents lblAssigned As System.Windows.Forms.Label
    Friend WithEvents txtAssigned As System.Windows.Forms.TextBox
    Friend WithEvents rdoUseEIN As System.Windows.Forms.RadioButton
    Friend WithEvents grpDescription As System.Windows.Forms.GroupBox
    Friend WithEvents txtPayroll As System.Windows.Forms.TextBox
    Friend WithEvents lblPayroll As System.Windows.Forms.Label
    Friend WithEvents txtTax As System.Windows.Forms.TextBox
    Friend WithEvents lblTax As System.Windows.Forms.Label
    Friend WithEvents txtDed As System.Windows.Forms.TextBox
    Friend WithEvents lblDed As System.Windows.Forms.Label
    Friend WithEvents txt1099MISC As System.Windows.Forms.TextBox
    Friend WithEvents lbl1099MISC As System.Windows.Forms.Label
    Friend WithEvents txt1099DIV As System.Windows.Forms.TextBox
    Friend WithEvents lbl1099DIV As System.Windows.Forms.Label
    Friend WithEvents txt1099INT As System.Windows.Forms.TextBox
    Friend WithEvents lbl1099INT As System.Windows.Forms.Label
    Friend WithEvents txt1099R As System.Windows.Forms.TextBox
    Friend WithEvents lbl1099R As System.Windows.Forms.Label
    Friend WithEvents grpClass As System.Windows.Forms.GroupBox
    Friend WithEvents lblClassTax As System.Windows.Forms.Label
    Friend WithEvents cboClassTax As System.Windows.Forms.ComboBox
    Friend WithEvents lblClassDed As System.Windows.Forms.Label
    Friend WithEvents grpDiscretionary As System.Windows.Forms.GroupBox
    Friend WithEvents txtDisc As System.Windows.Forms.TextBox
    Friend WithEvents lblDisc As System.Windows.Forms.Label
    Friend WithEvents cboClassDed As System.Windows.Forms.ComboBox
End Class
End Namespace
