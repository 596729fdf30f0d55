Namespace RenbeTix
	<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
	Partial Class frmRxPD_Details_1099_Setup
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
		<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
			Me.chkCheck = New System.Windows.Forms.CheckBox
			Me.btnCancel = New System.Windows.Forms.Button
			Me.btnOK = New System.Windows.Forms.Button
			Me.chkFederalEIN = New System.Windows.Forms.CheckBox
			Me.chkSSAN = New System.Windows.Forms.CheckBox
			Me.SuspendLayout()
			'
			'chkCheck
			'
			Me.chkCheck.FlatStyle = System.Windows.Forms.FlatStyle.System
			Me.chkCheck.Location = New System.Drawing.Point(21, 74)
			Me.chkCheck.Name = "chkCheck"
			Me.chkCheck.Size = New System.Drawing.Size(256, 20)
			Me.chkCheck.TabIndex = 2
			Me.chkCheck.Text = "Include the check number."
			'
			'btnCancel
			'
			Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
			Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
			Me.btnCancel.Location = New System.Drawing.Point(207, 110)
			Me.btnCancel.Name = "btnCancel"
			Me.btnCancel.Size = New System.Drawing.Size(96, 24)
			Me.btnCancel.TabIndex = 4
			Me.btnCancel.Text = "Cancel"
			'
			'btnOK
			'
			Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
			Me.btnOK.Location = New System.Drawing.Point(105, 110)
			Me.btnOK.Name = "btnOK"
			Me.btnOK.Size = New System.Drawing.Size(96, 24)
			Me.btnOK.TabIndex = 3
			Me.btnOK.Text = "OK"
			'
			'chkFederalEIN
			'
			Me.chkFederalEIN.FlatStyle = System.Windows.Forms.FlatStyle.System
			Me.chkFederalEIN.Location = New System.Drawing.Point(21, 48)
			Me.chkFederalEIN.Name = "chkFederalEIN"
			Me.chkFederalEIN.Size = New System.Drawing.Size(256, 20)
			Me.chkFederalEIN.TabIndex = 1
			Me.chkFederalEIN.Text = "Include each recipient's federal EIN."
			'
			'chkSSAN
			'
			Me.chkSSAN.FlatStyle = System.Windows.Forms.FlatStyle.System
			Me.chkSSAN.Location = New System.Drawing.Point(21, 20)
			Me.chkSSAN.Name = "chkSSAN"
			Me.chkSSAN.Size = New System.Drawing.Size(256, 20)
			Me.chkSSAN.TabIndex = 0
			Me.chkSSAN.Text = "Include each recipient's social security number."
			'
			'frmRxPD_Details_1099_Setup
			'
			Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
			Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
			Me.ClientSize = New System.Drawing.Size(321, 156)
			Me.Controls.Add(Me.chkCheck)
			Me.Controls.Add(Me.btnCancel)
			Me.Controls.Add(Me.btnOK)
			Me.Controls.Add(Me.chkFederalEIN)
			Me.Controls.Add(Me.chkSSAN)
			Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
			Me.Name = "frmRxPD_Details_1099_Setup"
			Me.ShowInTaskbar = False
			Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
			Me.Text = " Form 1099 Details Report Setup"
			Me.ResumeLayout(False)

		End Sub

		Friend WithEvents chkCheck As System.Windows.Forms.CheckBox
		Friend WithEvents btnCancel As System.Windows.Forms.Button
		Friend WithEvents btnOK As System.Windows.Forms.Button
		Friend WithEvents chkFederalEIN As System.Windows.Forms.CheckBox
		Friend WithEvents chkSSAN As System.Windows.Forms.CheckBox

	End Class
End Namespace
