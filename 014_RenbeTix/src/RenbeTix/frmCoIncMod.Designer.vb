Namespace RenbeTix
Partial Class frmCoIncMod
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
    Friend WithEvents grpDefault As System.Windows.Forms.GroupBox
    Friend WithEvents lnkShowGUID As System.Windows.Forms.LinkLabel
    Friend WithEvents txtTitle As System.Windows.Forms.TextBox
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents lblAbbreviation As System.Windows.Forms.Label
    Friend WithEvents txtAbbreviation As System.Windows.Forms.TextBox
    Friend WithEvents lblCalculation As System.Windows.Forms.Label
    Friend WithEvents lblRate As System.Windows.Forms.Label
    Friend WithEvents lst As System.Windows.Forms.CheckedListBox
    Friend WithEvents chkOvertime As System.Windows.Forms.CheckBox
    Friend WithEvents lblList As System.Windows.Forms.Label
    Friend WithEvents chkTips As System.Windows.Forms.CheckBox
    Friend WithEvents chkFringe As System.Windows.Forms.CheckBox
    Friend WithEvents chkReimbursement As System.Windows.Forms.CheckBox
    Friend WithEvents grp As System.Windows.Forms.GroupBox
    Friend WithEvents txtRate As System.Windows.Forms.TextBox
    Friend WithEvents chkMinWage As System.Windows.Forms.CheckBox
    Friend WithEvents cboCalculation As System.Windows.Forms.ComboBox
    Friend WithEvents lblLeave As System.Windows.Forms.Label
    Friend WithEvents cboLeave As System.Windows.Forms.ComboBox
    Friend WithEvents grpTech As System.Windows.Forms.GroupBox
    Friend WithEvents txtPattern As System.Windows.Forms.TextBox
    Friend WithEvents lblPattern As System.Windows.Forms.Label
    Friend WithEvents txtAnchor As System.Windows.Forms.TextBox
    Friend WithEvents txtId As System.Windows.Forms.TextBox
    Friend WithEvents lblId As System.Windows.Forms.Label
    Friend WithEvents lblReportCode As System.Windows.Forms.Label
    Friend WithEvents txtReportCode As System.Windows.Forms.TextBox
    Friend WithEvents txtW2Code As System.Windows.Forms.TextBox
    Friend WithEvents lblAnchor As System.Windows.Forms.Label
    Friend WithEvents txtStatus As System.Windows.Forms.TextBox
    Friend WithEvents lblStatus As System.Windows.Forms.Label
    Friend WithEvents lblRecType As System.Windows.Forms.Label
    Friend WithEvents txtRecordType As System.Windows.Forms.TextBox
    Friend WithEvents chkW2OtherBox As System.Windows.Forms.CheckBox
    Friend WithEvents lblW2Code As System.Windows.Forms.Label
    Friend WithEvents chkNonMonetary As System.Windows.Forms.CheckBox
    Friend WithEvents txtSAnchor As System.Windows.Forms.TextBox
    Friend WithEvents lblSAnchor As System.Windows.Forms.Label
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.txtTitle = New System.Windows.Forms.TextBox
        Me.lblTitle = New System.Windows.Forms.Label
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnHelp = New System.Windows.Forms.Button
        Me.lblAbbreviation = New System.Windows.Forms.Label
        Me.txtAbbreviation = New System.Windows.Forms.TextBox
        Me.cboCalculation = New System.Windows.Forms.ComboBox
        Me.lblCalculation = New System.Windows.Forms.Label
        Me.lblRate = New System.Windows.Forms.Label
        Me.txtRate = New System.Windows.Forms.TextBox
        Me.lst = New System.Windows.Forms.CheckedListBox
        Me.chkOvertime = New System.Windows.Forms.CheckBox
        Me.chkTips = New System.Windows.Forms.CheckBox
        Me.lblList = New System.Windows.Forms.Label
        Me.chkFringe = New System.Windows.Forms.CheckBox
        Me.chkReimbursement = New System.Windows.Forms.CheckBox
        Me.chkNonMonetary = New System.Windows.Forms.CheckBox
        Me.lblW2Code = New System.Windows.Forms.Label
        Me.txtW2Code = New System.Windows.Forms.TextBox
        Me.grp = New System.Windows.Forms.GroupBox
        Me.chkW2OtherBox = New System.Windows.Forms.CheckBox
        Me.chkMinWage = New System.Windows.Forms.CheckBox
        Me.lblLeave = New System.Windows.Forms.Label
        Me.cboLeave = New System.Windows.Forms.ComboBox
        Me.grpTech = New System.Windows.Forms.GroupBox
        Me.txtSAnchor = New System.Windows.Forms.TextBox
        Me.lblSAnchor = New System.Windows.Forms.Label
        Me.txtRecordType = New System.Windows.Forms.TextBox
        Me.lblRecType = New System.Windows.Forms.Label
        Me.txtStatus = New System.Windows.Forms.TextBox
        Me.lblStatus = New System.Windows.Forms.Label
        Me.txtReportCode = New System.Windows.Forms.TextBox
        Me.lblReportCode = New System.Windows.Forms.Label
        Me.txtPattern = New System.Windows.Forms.TextBox
        Me.lblPattern = New System.Windows.Forms.Label
        Me.txtAnchor = New System.Windows.Forms.TextBox
        Me.lblAnchor = New System.Windows.Forms.Label
        Me.txtId = New System.Windows.Forms.TextBox
        Me.lblId = New System.Windows.Forms.Label
        Me.grpDefault = New System.Windows.Forms.GroupBox
        Me.lnkShowGUID = New System.Windows.Forms.LinkLabel
        Me.grp.SuspendLayout()
        Me.grpTech.SuspendLayout()
        Me.grpDefault.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtTitle
        '
        Me.txtTitle.Location = New System.Drawing.Point(95, 17)
        Me.txtTitle.MaxLength = 30
        Me.txtTitle.Name = "txtTitle"
        Me.txtTitle.Size = New System.Drawing.Size(192, 20)
        Me.txtTitle.TabIndex = 1
        '
        'lblTitle
        '
        Me.lblTitle.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblTitle.Location = New System.Drawing.Point(20, 20)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(72, 16)
        Me.lblTitle.TabIndex = 0
        Me.lblTitle.Text = "Title:"
        '
        'btnOK
        '
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOK.Location = New System.Drawing.Point(332, 355)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(96, 24)
        Me.btnOK.TabIndex = 8
        Me.btnOK.Text = "OK"
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(434, 355)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(96, 24)
        Me.btnCancel.TabIndex = 9
        Me.btnCancel.Text = "Cancel"
        '
        'btnHelp
        '
        Me.btnHelp.CausesValidation = False
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnHelp.Location = New System.Drawing.Point(536, 355)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(96, 24)
        Me.btnHelp.TabIndex = 10
        Me.btnHelp.Text = "Help"
        '
        'lblAbbreviation
        '
        Me.lblAbbreviation.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblAbbreviation.Location = New System.Drawing.Point(20, 44)
        Me.lblAbbreviation.Name = "lblAbbreviation"
        Me.lblAbbreviation.Size = New System.Drawing.Size(72, 16)
        Me.lblAbbreviation.TabIndex = 2
        Me.lblAbbreviation.Text = "Abbreviation:"
        '
        'txtAbbreviation
        '
        Me.txtAbbreviation.Location = New System.Drawing.Point(95, 41)
        Me.txtAbbreviation.MaxLength = 8
        Me.txtAbbreviation.Name = "txtAbbreviation"
        Me.txtAbbreviation.Size = New System.Drawing.Size(112, 20)
        Me.txtAbbreviation.TabIndex = 3
        '
        'cboCalculation
        '
        Me.cboCalculation.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCalculation.Location = New System.Drawing.Point(92, 21)
        Me.cboCalculation.Name = "cboCalculation"
        Me.cboCalculation.Size = New System.Drawing.Size(200, 21)
        Me.cboCalculation.TabIndex = 1
        '
        'lblCalculation
        '
        Me.lblCalculation.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblCalculation.Location = New System.Drawing.Point(16, 25)
        Me.lblCalculation.Name = "lblCalculation"
        Me.lblCalculation.Size = New System.Drawing.Size(72, 16)
        Me.lblCalculation.TabIndex = 0
        Me.lblCalculation.Text = "Calculation:"
        '
        'lblRate
        '
        Me.lblRate.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblRate.Location = New System.Drawing.Point(16, 49)
        Me.lblRate.Name = "lblRate"
        Me.lblRate.Size = New System.Drawing.Size(72, 16)
        Me.lblRate.TabIndex = 2
        Me.lblRate.Text = "Rate:"
        '
        'txtRate
        '
        Me.txtRate.Location = New System.Drawing.Point(92, 46)
        Me.txtRate.MaxLength = 20
        Me.txtRate.Name = "txtRate"
        Me.txtRate.Size = New System.Drawing.Size(112, 20)
        Me.txtRate.TabIndex = 3
        '
        'lst
        '
        Me.lst.CheckOnClick = True
        Me.lst.Location = New System.Drawing.Point(19, 94)
        Me.lst.Name = "lst"
        Me.lst.Size = New System.Drawing.Size(273, 214)
        Me.lst.TabIndex = 5
        '
        'chkOvertime
        '
        Me.chkOvertime.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkOvertime.Location = New System.Drawing.Point(22, 71)
        Me.chkOvertime.Name = "chkOvertime"
        Me.chkOvertime.Size = New System.Drawing.Size(176, 16)
        Me.chkOvertime.TabIndex = 2
        Me.chkOvertime.Text = "Process as overtime"
        '
        'chkTips
        '
        Me.chkTips.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkTips.Location = New System.Drawing.Point(22, 91)
        Me.chkTips.Name = "chkTips"
        Me.chkTips.Size = New System.Drawing.Size(176, 16)
        Me.chkTips.TabIndex = 3
        Me.chkTips.Text = "Report as tips"
        '
        'lblList
        '
        Me.lblList.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblList.Location = New System.Drawing.Point(16, 79)
        Me.lblList.Name = "lblList"
        Me.lblList.Size = New System.Drawing.Size(244, 16)
        Me.lblList.TabIndex = 4
        Me.lblList.Text = "This income will be subject to the following:"
        '
        'chkFringe
        '
        Me.chkFringe.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkFringe.Location = New System.Drawing.Point(22, 111)
        Me.chkFringe.Name = "chkFringe"
        Me.chkFringe.Size = New System.Drawing.Size(176, 16)
        Me.chkFringe.TabIndex = 4
        Me.chkFringe.Text = "Report as a fringe benefit"
        '
        'chkReimbursement
        '
        Me.chkReimbursement.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkReimbursement.Location = New System.Drawing.Point(22, 131)
        Me.chkReimbursement.Name = "chkReimbursement"
        Me.chkReimbursement.Size = New System.Drawing.Size(176, 16)
        Me.chkReimbursement.TabIndex = 5
        Me.chkReimbursement.Text = "Count as a reimbursement"
        '
        'chkNonMonetary
        '
        Me.chkNonMonetary.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkNonMonetary.Location = New System.Drawing.Point(22, 51)
        Me.chkNonMonetary.Name = "chkNonMonetary"
        Me.chkNonMonetary.Size = New System.Drawing.Size(176, 16)
        Me.chkNonMonetary.TabIndex = 1
        Me.chkNonMonetary.Text = "Non-monetary income"
        '
        'lblW2Code
        '
        Me.lblW2Code.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblW2Code.Location = New System.Drawing.Point(22, 175)
        Me.lblW2Code.Name = "lblW2Code"
        Me.lblW2Code.Size = New System.Drawing.Size(136, 16)
        Me.lblW2Code.TabIndex = 7
        Me.lblW2Code.Text = "Form W-2, Box 12 Code:"
        '
        'txtW2Code
        '
        Me.txtW2Code.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtW2Code.Location = New System.Drawing.Point(162, 171)
        Me.txtW2Code.MaxLength = 1
        Me.txtW2Code.Name = "txtW2Code"
        Me.txtW2Code.Size = New System.Drawing.Size(28, 20)
        Me.txtW2Code.TabIndex = 8
        '
        'grp
        '
        Me.grp.Controls.Add(Me.chkW2OtherBox)
        Me.grp.Controls.Add(Me.chkMinWage)
        Me.grp.Controls.Add(Me.chkFringe)
        Me.grp.Controls.Add(Me.chkNonMonetary)
        Me.grp.Controls.Add(Me.lblW2Code)
        Me.grp.Controls.Add(Me.chkTips)
        Me.grp.Controls.Add(Me.chkReimbursement)
        Me.grp.Controls.Add(Me.chkOvertime)
        Me.grp.Controls.Add(Me.txtW2Code)
        Me.grp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grp.Location = New System.Drawing.Point(19, 75)
        Me.grp.Name = "grp"
        Me.grp.Size = New System.Drawing.Size(268, 212)
        Me.grp.TabIndex = 4
        Me.grp.TabStop = False
        Me.grp.Text = "Options"
        '
        'chkW2OtherBox
        '
        Me.chkW2OtherBox.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkW2OtherBox.Location = New System.Drawing.Point(22, 151)
        Me.chkW2OtherBox.Name = "chkW2OtherBox"
        Me.chkW2OtherBox.Size = New System.Drawing.Size(176, 16)
        Me.chkW2OtherBox.TabIndex = 6
        Me.chkW2OtherBox.Text = "Include in Form W-2, Box 14"
        '
        'chkMinWage
        '
        Me.chkMinWage.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkMinWage.Location = New System.Drawing.Point(22, 31)
        Me.chkMinWage.Name = "chkMinWage"
        Me.chkMinWage.Size = New System.Drawing.Size(176, 16)
        Me.chkMinWage.TabIndex = 0
        Me.chkMinWage.Text = "Count toward minimum wage"
        '
        'lblLeave
        '
        Me.lblLeave.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblLeave.Location = New System.Drawing.Point(20, 301)
        Me.lblLeave.Name = "lblLeave"
        Me.lblLeave.Size = New System.Drawing.Size(268, 16)
        Me.lblLeave.TabIndex = 5
        Me.lblLeave.Text = "This income automatically updates the balance of:"
        '
        'cboLeave
        '
        Me.cboLeave.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboLeave.Location = New System.Drawing.Point(23, 320)
        Me.cboLeave.Name = "cboLeave"
        Me.cboLeave.Size = New System.Drawing.Size(265, 21)
        Me.cboLeave.TabIndex = 6
        '
        'grpTech
        '
        Me.grpTech.Controls.Add(Me.txtSAnchor)
        Me.grpTech.Controls.Add(Me.lblSAnchor)
        Me.grpTech.Controls.Add(Me.txtRecordType)
        Me.grpTech.Controls.Add(Me.lblRecType)
        Me.grpTech.Controls.Add(Me.txtStatus)
        Me.grpTech.Controls.Add(Me.lblStatus)
        Me.grpTech.Controls.Add(Me.txtReportCode)
        Me.grpTech.Controls.Add(Me.lblReportCode)
        Me.grpTech.Controls.Add(Me.txtPattern)
        Me.grpTech.Controls.Add(Me.lblPattern)
        Me.grpTech.Controls.Add(Me.txtAnchor)
        Me.grpTech.Controls.Add(Me.lblAnchor)
        Me.grpTech.Controls.Add(Me.txtId)
        Me.grpTech.Controls.Add(Me.lblId)
        Me.grpTech.ForeColor = System.Drawing.Color.Red
        Me.grpTech.Location = New System.Drawing.Point(653, 12)
        Me.grpTech.Name = "grpTech"
        Me.grpTech.Size = New System.Drawing.Size(124, 329)
        Me.grpTech.TabIndex = 11
        Me.grpTech.TabStop = False
        Me.grpTech.Text = "Tech Support Only"
        Me.grpTech.Visible = False
        '
        'txtSAnchor
        '
        Me.txtSAnchor.Location = New System.Drawing.Point(68, 138)
        Me.txtSAnchor.Name = "txtSAnchor"
        Me.txtSAnchor.Size = New System.Drawing.Size(44, 20)
        Me.txtSAnchor.TabIndex = 9
        '
        'lblSAnchor
        '
        Me.lblSAnchor.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSAnchor.Location = New System.Drawing.Point(7, 140)
        Me.lblSAnchor.Name = "lblSAnchor"
        Me.lblSAnchor.Size = New System.Drawing.Size(56, 16)
        Me.lblSAnchor.TabIndex = 8
        Me.lblSAnchor.Text = "S Anchor:"
        '
        'txtRecordType
        '
        Me.txtRecordType.Location = New System.Drawing.Point(68, 82)
        Me.txtRecordType.Name = "txtRecordType"
        Me.txtRecordType.Size = New System.Drawing.Size(44, 20)
        Me.txtRecordType.TabIndex = 5
        '
        'lblRecType
        '
        Me.lblRecType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblRecType.Location = New System.Drawing.Point(8, 84)
        Me.lblRecType.Name = "lblRecType"
        Me.lblRecType.Size = New System.Drawing.Size(56, 16)
        Me.lblRecType.TabIndex = 4
        Me.lblRecType.Text = "Rec Type:"
        '
        'txtStatus
        '
        Me.txtStatus.Location = New System.Drawing.Point(68, 54)
        Me.txtStatus.Name = "txtStatus"
        Me.txtStatus.Size = New System.Drawing.Size(44, 20)
        Me.txtStatus.TabIndex = 3
        '
        'lblStatus
        '
        Me.lblStatus.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblStatus.Location = New System.Drawing.Point(8, 56)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(56, 16)
        Me.lblStatus.TabIndex = 2
        Me.lblStatus.Text = "Stat:"
        '
        'txtReportCode
        '
        Me.txtReportCode.Location = New System.Drawing.Point(68, 196)
        Me.txtReportCode.Name = "txtReportCode"
        Me.txtReportCode.Size = New System.Drawing.Size(44, 20)
        Me.txtReportCode.TabIndex = 13
        '
        'lblReportCode
        '
        Me.lblReportCode.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblReportCode.Location = New System.Drawing.Point(8, 200)
        Me.lblReportCode.Name = "lblReportCode"
        Me.lblReportCode.Size = New System.Drawing.Size(56, 16)
        Me.lblReportCode.TabIndex = 12
        Me.lblReportCode.Text = "Rp Code:"
        '
        'txtPattern
        '
        Me.txtPattern.Location = New System.Drawing.Point(68, 168)
        Me.txtPattern.Name = "txtPattern"
        Me.txtPattern.Size = New System.Drawing.Size(44, 20)
        Me.txtPattern.TabIndex = 11
        '
        'lblPattern
        '
        Me.lblPattern.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPattern.Location = New System.Drawing.Point(8, 172)
        Me.lblPattern.Name = "lblPattern"
        Me.lblPattern.Size = New System.Drawing.Size(56, 16)
        Me.lblPattern.TabIndex = 10
        Me.lblPattern.Text = "Pattern:"
        '
        'txtAnchor
        '
        Me.txtAnchor.Location = New System.Drawing.Point(68, 110)
        Me.txtAnchor.Name = "txtAnchor"
        Me.txtAnchor.Size = New System.Drawing.Size(44, 20)
        Me.txtAnchor.TabIndex = 7
        '
        'lblAnchor
        '
        Me.lblAnchor.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAnchor.Location = New System.Drawing.Point(8, 112)
        Me.lblAnchor.Name = "lblAnchor"
        Me.lblAnchor.Size = New System.Drawing.Size(56, 16)
        Me.lblAnchor.TabIndex = 6
        Me.lblAnchor.Text = "Anchor:"
        '
        'txtId
        '
        Me.txtId.BackColor = System.Drawing.SystemColors.Control
        Me.txtId.Location = New System.Drawing.Point(68, 26)
        Me.txtId.Name = "txtId"
        Me.txtId.Size = New System.Drawing.Size(44, 20)
        Me.txtId.TabIndex = 1
        Me.txtId.TabStop = False
        '
        'lblId
        '
        Me.lblId.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblId.Location = New System.Drawing.Point(8, 28)
        Me.lblId.Name = "lblId"
        Me.lblId.Size = New System.Drawing.Size(56, 16)
        Me.lblId.TabIndex = 0
        Me.lblId.Text = "Id:"
        '
        'grpDefault
        '
        Me.grpDefault.Controls.Add(Me.cboCalculation)
        Me.grpDefault.Controls.Add(Me.lblCalculation)
        Me.grpDefault.Controls.Add(Me.lblRate)
        Me.grpDefault.Controls.Add(Me.txtRate)
        Me.grpDefault.Controls.Add(Me.lst)
        Me.grpDefault.Controls.Add(Me.lblList)
        Me.grpDefault.Location = New System.Drawing.Point(319, 12)
        Me.grpDefault.Name = "grpDefault"
        Me.grpDefault.Size = New System.Drawing.Size(313, 329)
        Me.grpDefault.TabIndex = 7
        Me.grpDefault.TabStop = False
        Me.grpDefault.Text = "Default Setup"
        '
        'lnkShowGUID
        '
        Me.lnkShowGUID.AutoSize = True
        Me.lnkShowGUID.Location = New System.Drawing.Point(691, 361)
        Me.lnkShowGUID.Name = "lnkShowGUID"
        Me.lnkShowGUID.Size = New System.Drawing.Size(64, 13)
        Me.lnkShowGUID.TabIndex = 12
        Me.lnkShowGUID.TabStop = True
        Me.lnkShowGUID.Text = "Show GUID"
        Me.lnkShowGUID.Visible = False
        '
        'frmCoIncMod
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(805, 395)
        Me.Controls.Add(Me.lnkShowGUID)
        Me.Controls.Add(Me.grpDefault)
        Me.Controls.Add(Me.grpTech)
        Me.Controls.Add(Me.cboLeave)
        Me.Controls.Add(Me.lblLeave)
        Me.Controls.Add(Me.grp)
        Me.Controls.Add(Me.lblAbbreviation)
        Me.Controls.Add(Me.txtAbbreviation)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.txtTitle)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmCoIncMod"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.grp.ResumeLayout(False)
        Me.grp.PerformLayout()
        Me.grpTech.ResumeLayout(False)
        Me.grpTech.PerformLayout()
        Me.grpDefault.ResumeLayout(False)
        Me.grpDefault.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
End Namespace
