Namespace RenbeTix
    Partial Public Class frmRcCmpMod
        Inherits System.Windows.Forms.Form

        'Form overrides dispose to clean up the component list.
        Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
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
        Friend WithEvents btnOK As System.Windows.Forms.Button
        Friend WithEvents btnCancel As System.Windows.Forms.Button
        Friend WithEvents btnHelp As System.Windows.Forms.Button
        Friend WithEvents lblTitle As System.Windows.Forms.Label
        Friend WithEvents txtTitle As System.Windows.Forms.TextBox
        Friend WithEvents lblCalculation As System.Windows.Forms.Label
        Friend WithEvents cboCalculation As System.Windows.Forms.ComboBox
        Friend WithEvents lblRate As System.Windows.Forms.Label
        Friend WithEvents txtRecipient As System.Windows.Forms.TextBox
        Friend WithEvents lblRecipient As System.Windows.Forms.Label
        Friend WithEvents grp As System.Windows.Forms.GroupBox
        Friend WithEvents rdoAll As System.Windows.Forms.RadioButton
        Friend WithEvents rdoOne As System.Windows.Forms.RadioButton
        Friend WithEvents chkAllRate As System.Windows.Forms.CheckBox
        Friend WithEvents chkAllCalculation As System.Windows.Forms.CheckBox
        Friend WithEvents txtRate As System.Windows.Forms.TextBox
        Friend WithEvents lst As System.Windows.Forms.CheckedListBox
        Friend WithEvents lblListBox As System.Windows.Forms.Label
        Friend WithEvents chkAllConfiguration As System.Windows.Forms.CheckBox
        <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
            Me.btnOK = New System.Windows.Forms.Button
            Me.btnCancel = New System.Windows.Forms.Button
            Me.btnHelp = New System.Windows.Forms.Button
            Me.lblTitle = New System.Windows.Forms.Label
            Me.txtTitle = New System.Windows.Forms.TextBox
            Me.lblCalculation = New System.Windows.Forms.Label
            Me.cboCalculation = New System.Windows.Forms.ComboBox
            Me.lblRate = New System.Windows.Forms.Label
            Me.txtRate = New System.Windows.Forms.TextBox
            Me.txtRecipient = New System.Windows.Forms.TextBox
            Me.lblRecipient = New System.Windows.Forms.Label
            Me.grp = New System.Windows.Forms.GroupBox
            Me.chkAllConfiguration = New System.Windows.Forms.CheckBox
            Me.chkAllRate = New System.Windows.Forms.CheckBox
            Me.chkAllCalculation = New System.Windows.Forms.CheckBox
            Me.rdoAll = New System.Windows.Forms.RadioButton
            Me.rdoOne = New System.Windows.Forms.RadioButton
            Me.lst = New System.Windows.Forms.CheckedListBox
            Me.lblListBox = New System.Windows.Forms.Label
            Me.grp.SuspendLayout()
            Me.SuspendLayout()
            '
            'btnOK
            '
            Me.btnOK.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right
            Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
            Me.btnOK.Location = New System.Drawing.Point(468, 20)
            Me.btnOK.Name = "btnOK"
            Me.btnOK.Size = New System.Drawing.Size(96, 24)
            Me.btnOK.TabIndex = 11
            Me.btnOK.Text = "OK"
            '
            'btnCancel
            '
            Me.btnCancel.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right
            Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
            Me.btnCancel.Location = New System.Drawing.Point(468, 52)
            Me.btnCancel.Name = "btnCancel"
            Me.btnCancel.Size = New System.Drawing.Size(96, 24)
            Me.btnCancel.TabIndex = 12
            Me.btnCancel.Text = "Cancel"
            '
            'btnHelp
            '
            Me.btnHelp.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right
            Me.btnHelp.CausesValidation = False
            Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
            Me.btnHelp.Location = New System.Drawing.Point(468, 82)
            Me.btnHelp.Name = "btnHelp"
            Me.btnHelp.Size = New System.Drawing.Size(96, 24)
            Me.btnHelp.TabIndex = 13
            Me.btnHelp.Text = "Help"
            '
            'lblTitle
            '
            Me.lblTitle.FlatStyle = System.Windows.Forms.FlatStyle.System
            Me.lblTitle.Location = New System.Drawing.Point(24, 52)
            Me.lblTitle.Name = "lblTitle"
            Me.lblTitle.Size = New System.Drawing.Size(64, 16)
            Me.lblTitle.TabIndex = 2
            Me.lblTitle.Text = "Title:"
            '
            'txtTitle
            '
            Me.txtTitle.Location = New System.Drawing.Point(92, 48)
            Me.txtTitle.Name = "txtTitle"
            Me.txtTitle.ReadOnly = True
            Me.txtTitle.Size = New System.Drawing.Size(212, 20)
            Me.txtTitle.TabIndex = 3
            Me.txtTitle.TabStop = False
            '
            'lblCalculation
            '
            Me.lblCalculation.FlatStyle = System.Windows.Forms.FlatStyle.System
            Me.lblCalculation.Location = New System.Drawing.Point(24, 80)
            Me.lblCalculation.Name = "lblCalculation"
            Me.lblCalculation.Size = New System.Drawing.Size(64, 16)
            Me.lblCalculation.TabIndex = 4
            Me.lblCalculation.Text = "Calculation:"
            '
            'cboCalculation
            '
            Me.cboCalculation.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
            Me.cboCalculation.Location = New System.Drawing.Point(92, 76)
            Me.cboCalculation.Name = "cboCalculation"
            Me.cboCalculation.Size = New System.Drawing.Size(160, 21)
            Me.cboCalculation.TabIndex = 5
            '
            'lblRate
            '
            Me.lblRate.FlatStyle = System.Windows.Forms.FlatStyle.System
            Me.lblRate.Location = New System.Drawing.Point(24, 108)
            Me.lblRate.Name = "lblRate"
            Me.lblRate.Size = New System.Drawing.Size(64, 16)
            Me.lblRate.TabIndex = 6
            Me.lblRate.Text = "Rate:"
            '
            'txtRate
            '
            Me.txtRate.Location = New System.Drawing.Point(92, 104)
            Me.txtRate.Name = "txtRate"
            Me.txtRate.Size = New System.Drawing.Size(92, 20)
            Me.txtRate.TabIndex = 7
            '
            'txtRecipient
            '
            Me.txtRecipient.Location = New System.Drawing.Point(92, 20)
            Me.txtRecipient.Name = "txtRecipient"
            Me.txtRecipient.ReadOnly = True
            Me.txtRecipient.Size = New System.Drawing.Size(212, 20)
            Me.txtRecipient.TabIndex = 1
            Me.txtRecipient.TabStop = False
            '
            'lblRecipient
            '
            Me.lblRecipient.FlatStyle = System.Windows.Forms.FlatStyle.System
            Me.lblRecipient.Location = New System.Drawing.Point(24, 24)
            Me.lblRecipient.Name = "lblRecipient"
            Me.lblRecipient.Size = New System.Drawing.Size(64, 16)
            Me.lblRecipient.TabIndex = 0
            Me.lblRecipient.Text = "Recipient:"
            '
            'grp
            '
            Me.grp.Controls.Add(Me.chkAllConfiguration)
            Me.grp.Controls.Add(Me.chkAllRate)
            Me.grp.Controls.Add(Me.chkAllCalculation)
            Me.grp.Controls.Add(Me.rdoAll)
            Me.grp.Controls.Add(Me.rdoOne)
            Me.grp.FlatStyle = System.Windows.Forms.FlatStyle.System
            Me.grp.Location = New System.Drawing.Point(23, 144)
            Me.grp.Name = "grp"
            Me.grp.Size = New System.Drawing.Size(272, 162)
            Me.grp.TabIndex = 8
            Me.grp.TabStop = False
            '
            'chkAllConfiguration
            '
            Me.chkAllConfiguration.Checked = True
            Me.chkAllConfiguration.CheckState = System.Windows.Forms.CheckState.Checked
            Me.chkAllConfiguration.Enabled = False
            Me.chkAllConfiguration.FlatStyle = System.Windows.Forms.FlatStyle.System
            Me.chkAllConfiguration.Location = New System.Drawing.Point(32, 108)
            Me.chkAllConfiguration.Name = "chkAllConfiguration"
            Me.chkAllConfiguration.Size = New System.Drawing.Size(216, 16)
            Me.chkAllConfiguration.TabIndex = 4
            Me.chkAllConfiguration.Text = "Apply tax configuration to all recipients."
            '
            'chkAllRate
            '
            Me.chkAllRate.Checked = True
            Me.chkAllRate.CheckState = System.Windows.Forms.CheckState.Checked
            Me.chkAllRate.Enabled = False
            Me.chkAllRate.FlatStyle = System.Windows.Forms.FlatStyle.System
            Me.chkAllRate.Location = New System.Drawing.Point(32, 88)
            Me.chkAllRate.Name = "chkAllRate"
            Me.chkAllRate.Size = New System.Drawing.Size(216, 16)
            Me.chkAllRate.TabIndex = 3
            Me.chkAllRate.Text = "Apply rate/amount to all recipients."
            '
            'chkAllCalculation
            '
            Me.chkAllCalculation.Checked = True
            Me.chkAllCalculation.CheckState = System.Windows.Forms.CheckState.Checked
            Me.chkAllCalculation.Enabled = False
            Me.chkAllCalculation.FlatStyle = System.Windows.Forms.FlatStyle.System
            Me.chkAllCalculation.Location = New System.Drawing.Point(32, 68)
            Me.chkAllCalculation.Name = "chkAllCalculation"
            Me.chkAllCalculation.Size = New System.Drawing.Size(216, 16)
            Me.chkAllCalculation.TabIndex = 2
            Me.chkAllCalculation.Text = "Apply calculation to all recipients."
            '
            'rdoAll
            '
            Me.rdoAll.FlatStyle = System.Windows.Forms.FlatStyle.System
            Me.rdoAll.Location = New System.Drawing.Point(16, 44)
            Me.rdoAll.Name = "rdoAll"
            Me.rdoAll.Size = New System.Drawing.Size(232, 16)
            Me.rdoAll.TabIndex = 1
            Me.rdoAll.Text = "Apply changes to all recipients."
            '
            'rdoOne
            '
            Me.rdoOne.Checked = True
            Me.rdoOne.FlatStyle = System.Windows.Forms.FlatStyle.System
            Me.rdoOne.Location = New System.Drawing.Point(16, 20)
            Me.rdoOne.Name = "rdoOne"
            Me.rdoOne.Size = New System.Drawing.Size(232, 16)
            Me.rdoOne.TabIndex = 0
            Me.rdoOne.TabStop = True
            Me.rdoOne.Text = "Apply changes to this recipient only."
            '
            'lst
            '
            Me.lst.CheckOnClick = True
            Me.lst.Location = New System.Drawing.Point(311, 150)
            Me.lst.Name = "lst"
            Me.lst.Size = New System.Drawing.Size(252, 154)
            Me.lst.TabIndex = 10
            '
            'lblListBox
            '
            Me.lblListBox.FlatStyle = System.Windows.Forms.FlatStyle.System
            Me.lblListBox.Location = New System.Drawing.Point(311, 134)
            Me.lblListBox.Name = "lblListBox"
            Me.lblListBox.Size = New System.Drawing.Size(216, 16)
            Me.lblListBox.TabIndex = 9
            Me.lblListBox.Text = "This compensation will be subject to:"
            '
            'frmRcCmpMod
            '
            Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
            Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
            Me.ClientSize = New System.Drawing.Size(586, 332)
            Me.Controls.Add(Me.lst)
            Me.Controls.Add(Me.lblListBox)
            Me.Controls.Add(Me.grp)
            Me.Controls.Add(Me.txtRecipient)
            Me.Controls.Add(Me.lblRecipient)
            Me.Controls.Add(Me.txtRate)
            Me.Controls.Add(Me.lblRate)
            Me.Controls.Add(Me.cboCalculation)
            Me.Controls.Add(Me.lblCalculation)
            Me.Controls.Add(Me.txtTitle)
            Me.Controls.Add(Me.lblTitle)
            Me.Controls.Add(Me.btnHelp)
            Me.Controls.Add(Me.btnCancel)
            Me.Controls.Add(Me.btnOK)
            Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
            Me.Name = "frmRcCmpMod"
            Me.ShowInTaskbar = False
            Me.Text = " Modify Form 1099 Compensation"
            Me.grp.ResumeLayout(False)
            Me.ResumeLayout(False)
            Me.PerformLayout()

        End Sub

    End Class
End Namespace
