Option Strict Off
Option Explicit On 

Namespace RenbeTix
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmRxTX_US_W2_SickPay
	Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		Try
			If Disposing AndAlso components IsNot Nothing Then
				components.Dispose()
			End If
		Finally
			MyBase.Dispose(Disposing)
		End Try
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Friend WithEvents lblBox19b As System.Windows.Forms.Label
	Friend WithEvents txtSickStateWages0 As System.Windows.Forms.TextBox
	Friend WithEvents txtSickLocalWages1 As System.Windows.Forms.TextBox
	Friend WithEvents lblBox1 As System.Windows.Forms.Label
	Friend WithEvents txtSickFedWages As System.Windows.Forms.TextBox
	Friend WithEvents lblBox18b As System.Windows.Forms.Label
	Friend WithEvents lbl3rdParty As System.Windows.Forms.Label
	Friend WithEvents lblBox16a As System.Windows.Forms.Label
	Friend WithEvents txtSickFedTax As System.Windows.Forms.TextBox
	Friend WithEvents txtSickStateTax1 As System.Windows.Forms.TextBox
	Friend WithEvents lblBox3 As System.Windows.Forms.Label
	Friend WithEvents lblBox2 As System.Windows.Forms.Label
	Friend WithEvents lblBox17b As System.Windows.Forms.Label
	Friend WithEvents lblBox6 As System.Windows.Forms.Label
	Friend WithEvents txtSickMedTax As System.Windows.Forms.TextBox
	Friend WithEvents txtSickStateWages1 As System.Windows.Forms.TextBox
	Friend WithEvents lblBox16b As System.Windows.Forms.Label
	Friend WithEvents txtSickLocalTax0 As System.Windows.Forms.TextBox
	Friend WithEvents lblBox4 As System.Windows.Forms.Label
	Friend WithEvents txtSickMedWages As System.Windows.Forms.TextBox
	Friend WithEvents lblBox19a As System.Windows.Forms.Label
	Friend WithEvents txtSickSSWages As System.Windows.Forms.TextBox
	Friend WithEvents txtSickLocalWages0 As System.Windows.Forms.TextBox
	Friend WithEvents lblBox5 As System.Windows.Forms.Label
	Friend WithEvents lblBox18a As System.Windows.Forms.Label
	Friend WithEvents txtSickStateTax0 As System.Windows.Forms.TextBox
	Friend WithEvents txtSickLocalTax1 As System.Windows.Forms.TextBox
	Friend WithEvents txtSickSSTax As System.Windows.Forms.TextBox
	Friend WithEvents lblBox17a As System.Windows.Forms.Label
	Friend WithEvents txtEmployee As System.Windows.Forms.TextBox
	Friend WithEvents lblEmployee As System.Windows.Forms.Label
	Friend WithEvents btnHelp As System.Windows.Forms.Button
	Friend WithEvents btnCancel As System.Windows.Forms.Button
	Friend WithEvents btnOK As System.Windows.Forms.Button
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.lblBox19b = New System.Windows.Forms.Label()
        Me.txtSickStateWages0 = New System.Windows.Forms.TextBox()
        Me.txtSickLocalWages1 = New System.Windows.Forms.TextBox()
        Me.lblBox1 = New System.Windows.Forms.Label()
        Me.txtSickFedWages = New System.Windows.Forms.TextBox()
        Me.lblBox18b = New System.Windows.Forms.Label()
        Me.lbl3rdParty = New System.Windows.Forms.Label()
        Me.lblBox16a = New System.Windows.Forms.Label()
        Me.txtSickFedTax = New System.Windows.Forms.TextBox()
        Me.txtSickStateTax1 = New System.Windows.Forms.TextBox()
        Me.lblBox3 = New System.Windows.Forms.Label()
        Me.lblBox2 = New System.Windows.Forms.Label()
        Me.lblBox17b = New System.Windows.Forms.Label()
        Me.lblBox6 = New System.Windows.Forms.Label()
        Me.txtSickMedTax = New System.Windows.Forms.TextBox()
        Me.txtSickStateWages1 = New System.Windows.Forms.TextBox()
        Me.lblBox16b = New System.Windows.Forms.Label()
        Me.txtSickLocalTax0 = New System.Windows.Forms.TextBox()
        Me.lblBox4 = New System.Windows.Forms.Label()
        Me.txtSickMedWages = New System.Windows.Forms.TextBox()
        Me.lblBox19a = New System.Windows.Forms.Label()
        Me.txtSickSSWages = New System.Windows.Forms.TextBox()
        Me.txtSickLocalWages0 = New System.Windows.Forms.TextBox()
        Me.lblBox5 = New System.Windows.Forms.Label()
        Me.lblBox18a = New System.Windows.Forms.Label()
        Me.txtSickStateTax0 = New System.Windows.Forms.TextBox()
        Me.txtSickLocalTax1 = New System.Windows.Forms.TextBox()
        Me.txtSickSSTax = New System.Windows.Forms.TextBox()
        Me.lblBox17a = New System.Windows.Forms.Label()
        Me.txtEmployee = New System.Windows.Forms.TextBox()
        Me.lblEmployee = New System.Windows.Forms.Label()
        Me.btnHelp = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblBox19b
        '
        Me.lblBox19b.Location = New System.Drawing.Point(225, 268)
        Me.lblBox19b.Name = "lblBox19b"
        Me.lblBox19b.Size = New System.Drawing.Size(68, 16)
        Me.lblBox19b.TabIndex = 29
        Me.lblBox19b.Text = "Box 19 (2):"
        '
        'txtSickStateWages0
        '
        Me.txtSickStateWages0.Location = New System.Drawing.Point(93, 188)
        Me.txtSickStateWages0.Name = "txtSickStateWages0"
        Me.txtSickStateWages0.Size = New System.Drawing.Size(104, 20)
        Me.txtSickStateWages0.TabIndex = 16
        Me.txtSickStateWages0.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtSickLocalWages1
        '
        Me.txtSickLocalWages1.Location = New System.Drawing.Point(93, 268)
        Me.txtSickLocalWages1.Name = "txtSickLocalWages1"
        Me.txtSickLocalWages1.Size = New System.Drawing.Size(104, 20)
        Me.txtSickLocalWages1.TabIndex = 28
        Me.txtSickLocalWages1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblBox1
        '
        Me.lblBox1.Location = New System.Drawing.Point(21, 108)
        Me.lblBox1.Name = "lblBox1"
        Me.lblBox1.Size = New System.Drawing.Size(68, 16)
        Me.lblBox1.TabIndex = 3
        Me.lblBox1.Text = "Box 1:"
        '
        'txtSickFedWages
        '
        Me.txtSickFedWages.Location = New System.Drawing.Point(93, 108)
        Me.txtSickFedWages.Name = "txtSickFedWages"
        Me.txtSickFedWages.Size = New System.Drawing.Size(104, 20)
        Me.txtSickFedWages.TabIndex = 4
        Me.txtSickFedWages.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblBox18b
        '
        Me.lblBox18b.Location = New System.Drawing.Point(21, 268)
        Me.lblBox18b.Name = "lblBox18b"
        Me.lblBox18b.Size = New System.Drawing.Size(68, 16)
        Me.lblBox18b.TabIndex = 27
        Me.lblBox18b.Text = "Box 18 (2):"
        '
        'lbl3rdParty
        '
        Me.lbl3rdParty.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lbl3rdParty.Location = New System.Drawing.Point(24, 68)
        Me.lbl3rdParty.Name = "lbl3rdParty"
        Me.lbl3rdParty.Size = New System.Drawing.Size(380, 32)
        Me.lbl3rdParty.TabIndex = 2
        Me.lbl3rdParty.Text = "Enter the Form W-2 amounts furnished by the third-party sick pay provider but not" &
    " reported by the provider to the taxing authority."
        '
        'lblBox16a
        '
        Me.lblBox16a.Location = New System.Drawing.Point(21, 188)
        Me.lblBox16a.Name = "lblBox16a"
        Me.lblBox16a.Size = New System.Drawing.Size(68, 16)
        Me.lblBox16a.TabIndex = 15
        Me.lblBox16a.Text = "Box 16 (1):"
        '
        'txtSickFedTax
        '
        Me.txtSickFedTax.Location = New System.Drawing.Point(297, 108)
        Me.txtSickFedTax.Name = "txtSickFedTax"
        Me.txtSickFedTax.Size = New System.Drawing.Size(104, 20)
        Me.txtSickFedTax.TabIndex = 6
        Me.txtSickFedTax.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtSickStateTax1
        '
        Me.txtSickStateTax1.Location = New System.Drawing.Point(297, 212)
        Me.txtSickStateTax1.Name = "txtSickStateTax1"
        Me.txtSickStateTax1.Size = New System.Drawing.Size(104, 20)
        Me.txtSickStateTax1.TabIndex = 22
        Me.txtSickStateTax1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblBox3
        '
        Me.lblBox3.Location = New System.Drawing.Point(22, 132)
        Me.lblBox3.Name = "lblBox3"
        Me.lblBox3.Size = New System.Drawing.Size(68, 16)
        Me.lblBox3.TabIndex = 7
        Me.lblBox3.Text = "Box 3:"
        '
        'lblBox2
        '
        Me.lblBox2.Location = New System.Drawing.Point(225, 108)
        Me.lblBox2.Name = "lblBox2"
        Me.lblBox2.Size = New System.Drawing.Size(68, 16)
        Me.lblBox2.TabIndex = 5
        Me.lblBox2.Text = "Box 2:"
        '
        'lblBox17b
        '
        Me.lblBox17b.Location = New System.Drawing.Point(225, 212)
        Me.lblBox17b.Name = "lblBox17b"
        Me.lblBox17b.Size = New System.Drawing.Size(68, 16)
        Me.lblBox17b.TabIndex = 21
        Me.lblBox17b.Text = "Box 17 (2):"
        '
        'lblBox6
        '
        Me.lblBox6.Location = New System.Drawing.Point(225, 156)
        Me.lblBox6.Name = "lblBox6"
        Me.lblBox6.Size = New System.Drawing.Size(68, 16)
        Me.lblBox6.TabIndex = 13
        Me.lblBox6.Text = "Box 6:"
        '
        'txtSickMedTax
        '
        Me.txtSickMedTax.Location = New System.Drawing.Point(297, 156)
        Me.txtSickMedTax.Name = "txtSickMedTax"
        Me.txtSickMedTax.Size = New System.Drawing.Size(104, 20)
        Me.txtSickMedTax.TabIndex = 14
        Me.txtSickMedTax.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtSickStateWages1
        '
        Me.txtSickStateWages1.Location = New System.Drawing.Point(93, 212)
        Me.txtSickStateWages1.Name = "txtSickStateWages1"
        Me.txtSickStateWages1.Size = New System.Drawing.Size(104, 20)
        Me.txtSickStateWages1.TabIndex = 20
        Me.txtSickStateWages1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblBox16b
        '
        Me.lblBox16b.Location = New System.Drawing.Point(21, 212)
        Me.lblBox16b.Name = "lblBox16b"
        Me.lblBox16b.Size = New System.Drawing.Size(68, 16)
        Me.lblBox16b.TabIndex = 19
        Me.lblBox16b.Text = "Box 16 (2):"
        '
        'txtSickLocalTax0
        '
        Me.txtSickLocalTax0.Location = New System.Drawing.Point(297, 244)
        Me.txtSickLocalTax0.Name = "txtSickLocalTax0"
        Me.txtSickLocalTax0.Size = New System.Drawing.Size(104, 20)
        Me.txtSickLocalTax0.TabIndex = 26
        Me.txtSickLocalTax0.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblBox4
        '
        Me.lblBox4.Location = New System.Drawing.Point(225, 132)
        Me.lblBox4.Name = "lblBox4"
        Me.lblBox4.Size = New System.Drawing.Size(68, 16)
        Me.lblBox4.TabIndex = 9
        Me.lblBox4.Text = "Box 4:"
        '
        'txtSickMedWages
        '
        Me.txtSickMedWages.Location = New System.Drawing.Point(93, 156)
        Me.txtSickMedWages.Name = "txtSickMedWages"
        Me.txtSickMedWages.Size = New System.Drawing.Size(104, 20)
        Me.txtSickMedWages.TabIndex = 12
        Me.txtSickMedWages.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblBox19a
        '
        Me.lblBox19a.Location = New System.Drawing.Point(225, 244)
        Me.lblBox19a.Name = "lblBox19a"
        Me.lblBox19a.Size = New System.Drawing.Size(68, 16)
        Me.lblBox19a.TabIndex = 25
        Me.lblBox19a.Text = "Box 19 (1):"
        '
        'txtSickSSWages
        '
        Me.txtSickSSWages.Location = New System.Drawing.Point(93, 132)
        Me.txtSickSSWages.Name = "txtSickSSWages"
        Me.txtSickSSWages.Size = New System.Drawing.Size(104, 20)
        Me.txtSickSSWages.TabIndex = 8
        Me.txtSickSSWages.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtSickLocalWages0
        '
        Me.txtSickLocalWages0.Location = New System.Drawing.Point(93, 244)
        Me.txtSickLocalWages0.Name = "txtSickLocalWages0"
        Me.txtSickLocalWages0.Size = New System.Drawing.Size(104, 20)
        Me.txtSickLocalWages0.TabIndex = 24
        Me.txtSickLocalWages0.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblBox5
        '
        Me.lblBox5.Location = New System.Drawing.Point(21, 156)
        Me.lblBox5.Name = "lblBox5"
        Me.lblBox5.Size = New System.Drawing.Size(68, 16)
        Me.lblBox5.TabIndex = 11
        Me.lblBox5.Text = "Box 5:"
        '
        'lblBox18a
        '
        Me.lblBox18a.Location = New System.Drawing.Point(21, 244)
        Me.lblBox18a.Name = "lblBox18a"
        Me.lblBox18a.Size = New System.Drawing.Size(68, 16)
        Me.lblBox18a.TabIndex = 23
        Me.lblBox18a.Text = "Box 18 (1):"
        '
        'txtSickStateTax0
        '
        Me.txtSickStateTax0.Location = New System.Drawing.Point(297, 188)
        Me.txtSickStateTax0.Name = "txtSickStateTax0"
        Me.txtSickStateTax0.Size = New System.Drawing.Size(104, 20)
        Me.txtSickStateTax0.TabIndex = 18
        Me.txtSickStateTax0.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtSickLocalTax1
        '
        Me.txtSickLocalTax1.Location = New System.Drawing.Point(297, 268)
        Me.txtSickLocalTax1.Name = "txtSickLocalTax1"
        Me.txtSickLocalTax1.Size = New System.Drawing.Size(104, 20)
        Me.txtSickLocalTax1.TabIndex = 30
        Me.txtSickLocalTax1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtSickSSTax
        '
        Me.txtSickSSTax.Location = New System.Drawing.Point(297, 132)
        Me.txtSickSSTax.Name = "txtSickSSTax"
        Me.txtSickSSTax.Size = New System.Drawing.Size(104, 20)
        Me.txtSickSSTax.TabIndex = 10
        Me.txtSickSSTax.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblBox17a
        '
        Me.lblBox17a.Location = New System.Drawing.Point(225, 188)
        Me.lblBox17a.Name = "lblBox17a"
        Me.lblBox17a.Size = New System.Drawing.Size(68, 16)
        Me.lblBox17a.TabIndex = 17
        Me.lblBox17a.Text = "Box 17 (1):"
        '
        'txtEmployee
        '
        Me.txtEmployee.Location = New System.Drawing.Point(137, 20)
        Me.txtEmployee.Name = "txtEmployee"
        Me.txtEmployee.ReadOnly = True
        Me.txtEmployee.Size = New System.Drawing.Size(264, 20)
        Me.txtEmployee.TabIndex = 1
        Me.txtEmployee.TabStop = False
        '
        'lblEmployee
        '
        Me.lblEmployee.AutoSize = True
        Me.lblEmployee.Location = New System.Drawing.Point(21, 23)
        Me.lblEmployee.Name = "lblEmployee"
        Me.lblEmployee.Size = New System.Drawing.Size(56, 13)
        Me.lblEmployee.TabIndex = 0
        Me.lblEmployee.Text = "Employee:"
        '
        'btnHelp
        '
        Me.btnHelp.CausesValidation = False
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnHelp.Location = New System.Drawing.Point(421, 77)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(96, 24)
        Me.btnHelp.TabIndex = 33
        Me.btnHelp.Text = "Help"
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(421, 47)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(96, 24)
        Me.btnCancel.TabIndex = 32
        Me.btnCancel.Text = "Cancel"
        '
        'btnOK
        '
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOK.Location = New System.Drawing.Point(421, 17)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(96, 24)
        Me.btnOK.TabIndex = 31
        Me.btnOK.Text = "OK"
        '
        'frmRxTX_US_W2_SickPay
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(535, 316)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.txtEmployee)
        Me.Controls.Add(Me.lblEmployee)
        Me.Controls.Add(Me.lblBox19b)
        Me.Controls.Add(Me.txtSickStateWages0)
        Me.Controls.Add(Me.txtSickLocalWages1)
        Me.Controls.Add(Me.lblBox1)
        Me.Controls.Add(Me.txtSickFedWages)
        Me.Controls.Add(Me.lblBox18b)
        Me.Controls.Add(Me.lbl3rdParty)
        Me.Controls.Add(Me.lblBox16a)
        Me.Controls.Add(Me.txtSickFedTax)
        Me.Controls.Add(Me.txtSickStateTax1)
        Me.Controls.Add(Me.lblBox3)
        Me.Controls.Add(Me.lblBox2)
        Me.Controls.Add(Me.lblBox17b)
        Me.Controls.Add(Me.lblBox6)
        Me.Controls.Add(Me.txtSickMedTax)
        Me.Controls.Add(Me.txtSickStateWages1)
        Me.Controls.Add(Me.lblBox16b)
        Me.Controls.Add(Me.txtSickLocalTax0)
        Me.Controls.Add(Me.lblBox4)
        Me.Controls.Add(Me.txtSickMedWages)
        Me.Controls.Add(Me.lblBox19a)
        Me.Controls.Add(Me.txtSickSSWages)
        Me.Controls.Add(Me.txtSickLocalWages0)
        Me.Controls.Add(Me.lblBox5)
        Me.Controls.Add(Me.lblBox18a)
        Me.Controls.Add(Me.txtSickStateTax0)
        Me.Controls.Add(Me.txtSickLocalTax1)
        Me.Controls.Add(Me.txtSickSSTax)
        Me.Controls.Add(Me.lblBox17a)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmRxTX_US_W2_SickPay"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = " Form W-2 Sick Pay Adjustments"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region 
End Class
End Namespace
