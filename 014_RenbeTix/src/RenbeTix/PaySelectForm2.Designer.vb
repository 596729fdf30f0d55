Namespace RenbeTix
Partial Class PaySelectForm2
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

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

    Friend WithEvents lblPayDate As System.Windows.Forms.Label
    Friend WithEvents lblToBePaid As System.Windows.Forms.Label
    Friend WithEvents lstToBePaid As System.Windows.Forms.ListBox
    Friend WithEvents btnEnterData As System.Windows.Forms.Button
    Friend WithEvents lstWithRecords As System.Windows.Forms.ListBox
    Friend WithEvents lblWithRecords As System.Windows.Forms.Label
    Friend WithEvents dtpPayDate As RenbeTix.Controls.DatePicker
    Friend WithEvents grp As System.Windows.Forms.GroupBox
    Friend WithEvents dtpEndDate As RenbeTix.Controls.DatePicker
    Friend WithEvents lblEndDate As System.Windows.Forms.Label
    Friend WithEvents dtpBeginDate As RenbeTix.Controls.DatePicker
    Friend WithEvents lblBeginDate As System.Windows.Forms.Label
    Friend WithEvents chkBeginDate As System.Windows.Forms.CheckBox
    Friend WithEvents chkEndDate As System.Windows.Forms.CheckBox
    Friend WithEvents lnkSelect As System.Windows.Forms.LinkLabel
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents lblAfterTheFact As System.Windows.Forms.Label
    Friend WithEvents btnClone As System.Windows.Forms.Button
    Friend WithEvents btnBatch As System.Windows.Forms.Button
    Friend WithEvents btnWorksheet As System.Windows.Forms.Button
    Friend WithEvents btnDeactivate As System.Windows.Forms.Button
    Friend WithEvents btnTime As System.Windows.Forms.Button
    Friend WithEvents chkPayDate As System.Windows.Forms.CheckBox
    Friend WithEvents lnkFind As System.Windows.Forms.LinkLabel
    Friend WithEvents btnRemote As System.Windows.Forms.Button
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.lstToBePaid = New System.Windows.Forms.ListBox()
        Me.lblPayDate = New System.Windows.Forms.Label()
        Me.dtpPayDate = New RenbeTix.Controls.DatePicker()
        Me.lblToBePaid = New System.Windows.Forms.Label()
        Me.btnEnterData = New System.Windows.Forms.Button()
        Me.lstWithRecords = New System.Windows.Forms.ListBox()
        Me.lblWithRecords = New System.Windows.Forms.Label()
        Me.grp = New System.Windows.Forms.GroupBox()
        Me.chkEndDate = New System.Windows.Forms.CheckBox()
        Me.chkBeginDate = New System.Windows.Forms.CheckBox()
        Me.dtpEndDate = New RenbeTix.Controls.DatePicker()
        Me.lblEndDate = New System.Windows.Forms.Label()
        Me.dtpBeginDate = New RenbeTix.Controls.DatePicker()
        Me.lblBeginDate = New System.Windows.Forms.Label()
        Me.lnkSelect = New System.Windows.Forms.LinkLabel()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.btnHelp = New System.Windows.Forms.Button()
        Me.lblAfterTheFact = New System.Windows.Forms.Label()
        Me.btnClone = New System.Windows.Forms.Button()
        Me.btnBatch = New System.Windows.Forms.Button()
        Me.btnWorksheet = New System.Windows.Forms.Button()
        Me.btnDeactivate = New System.Windows.Forms.Button()
        Me.btnTime = New System.Windows.Forms.Button()
        Me.chkPayDate = New System.Windows.Forms.CheckBox()
        Me.lnkFind = New System.Windows.Forms.LinkLabel()
        Me.btnRemote = New System.Windows.Forms.Button()
        Me.grp.SuspendLayout()
        Me.SuspendLayout()
        '
        'lstToBePaid
        '
        Me.lstToBePaid.Location = New System.Drawing.Point(20, 60)
        Me.lstToBePaid.Name = "lstToBePaid"
        Me.lstToBePaid.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.lstToBePaid.Size = New System.Drawing.Size(252, 368)
        Me.lstToBePaid.TabIndex = 4
        Me.lstToBePaid.Visible = False
        '
        'lblPayDate
        '
        Me.lblPayDate.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblPayDate.Location = New System.Drawing.Point(20, 16)
        Me.lblPayDate.Name = "lblPayDate"
        Me.lblPayDate.Size = New System.Drawing.Size(72, 16)
        Me.lblPayDate.TabIndex = 0
        Me.lblPayDate.Text = "Pay Date:"
        '
        'dtpPayDate
        '
        Me.dtpPayDate.Location = New System.Drawing.Point(100, 12)
        Me.dtpPayDate.Name = "dtpPayDate"
        Me.dtpPayDate.Size = New System.Drawing.Size(124, 20)
        Me.dtpPayDate.TabIndex = 1
        Me.dtpPayDate.Value = New Date(CType(0, Long))
        '
        'lblToBePaid
        '
        Me.lblToBePaid.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblToBePaid.Location = New System.Drawing.Point(20, 44)
        Me.lblToBePaid.Name = "lblToBePaid"
        Me.lblToBePaid.Size = New System.Drawing.Size(256, 16)
        Me.lblToBePaid.TabIndex = 3
        Me.lblToBePaid.Text = "Employees to Be Paid:"
        '
        'btnEnterData
        '
        Me.btnEnterData.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnEnterData.Location = New System.Drawing.Point(568, 16)
        Me.btnEnterData.Name = "btnEnterData"
        Me.btnEnterData.Size = New System.Drawing.Size(148, 24)
        Me.btnEnterData.TabIndex = 10
        Me.btnEnterData.Text = "Enter Payroll Data..."
        '
        'lstWithRecords
        '
        Me.lstWithRecords.Location = New System.Drawing.Point(284, 60)
        Me.lstWithRecords.Name = "lstWithRecords"
        Me.lstWithRecords.Size = New System.Drawing.Size(252, 368)
        Me.lstWithRecords.TabIndex = 9
        Me.lstWithRecords.Visible = False
        '
        'lblWithRecords
        '
        Me.lblWithRecords.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblWithRecords.Location = New System.Drawing.Point(285, 44)
        Me.lblWithRecords.Name = "lblWithRecords"
        Me.lblWithRecords.Size = New System.Drawing.Size(255, 16)
        Me.lblWithRecords.TabIndex = 8
        Me.lblWithRecords.Text = "Employees with Payroll Records:"
        '
        'grp
        '
        Me.grp.Controls.Add(Me.chkEndDate)
        Me.grp.Controls.Add(Me.chkBeginDate)
        Me.grp.Controls.Add(Me.dtpEndDate)
        Me.grp.Controls.Add(Me.lblEndDate)
        Me.grp.Controls.Add(Me.dtpBeginDate)
        Me.grp.Controls.Add(Me.lblBeginDate)
        Me.grp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grp.Location = New System.Drawing.Point(552, 304)
        Me.grp.Name = "grp"
        Me.grp.Size = New System.Drawing.Size(180, 124)
        Me.grp.TabIndex = 19
        Me.grp.TabStop = False
        Me.grp.Text = "Default Work Period"
        '
        'chkEndDate
        '
        Me.chkEndDate.Appearance = System.Windows.Forms.Appearance.Button
        Me.chkEndDate.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkEndDate.Location = New System.Drawing.Point(128, 88)
        Me.chkEndDate.Name = "chkEndDate"
        Me.chkEndDate.Size = New System.Drawing.Size(44, 20)
        Me.chkEndDate.TabIndex = 5
        Me.chkEndDate.Text = "Lock"
        Me.chkEndDate.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'chkBeginDate
        '
        Me.chkBeginDate.Appearance = System.Windows.Forms.Appearance.Button
        Me.chkBeginDate.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkBeginDate.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.chkBeginDate.Location = New System.Drawing.Point(128, 44)
        Me.chkBeginDate.Name = "chkBeginDate"
        Me.chkBeginDate.Size = New System.Drawing.Size(44, 20)
        Me.chkBeginDate.TabIndex = 2
        Me.chkBeginDate.Text = "Lock"
        Me.chkBeginDate.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'dtpEndDate
        '
        Me.dtpEndDate.Location = New System.Drawing.Point(8, 88)
        Me.dtpEndDate.Name = "dtpEndDate"
        Me.dtpEndDate.Size = New System.Drawing.Size(116, 20)
        Me.dtpEndDate.TabIndex = 4
        Me.dtpEndDate.Value = New Date(1753, 1, 1, 0, 0, 0, 0)
        '
        'lblEndDate
        '
        Me.lblEndDate.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblEndDate.Location = New System.Drawing.Point(8, 72)
        Me.lblEndDate.Name = "lblEndDate"
        Me.lblEndDate.Size = New System.Drawing.Size(112, 16)
        Me.lblEndDate.TabIndex = 3
        Me.lblEndDate.Text = "Ending Date:"
        '
        'dtpBeginDate
        '
        Me.dtpBeginDate.Location = New System.Drawing.Point(8, 44)
        Me.dtpBeginDate.Name = "dtpBeginDate"
        Me.dtpBeginDate.Size = New System.Drawing.Size(116, 20)
        Me.dtpBeginDate.TabIndex = 1
        Me.dtpBeginDate.Value = New Date(1753, 1, 1, 0, 0, 0, 0)
        '
        'lblBeginDate
        '
        Me.lblBeginDate.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblBeginDate.Location = New System.Drawing.Point(8, 28)
        Me.lblBeginDate.Name = "lblBeginDate"
        Me.lblBeginDate.Size = New System.Drawing.Size(112, 16)
        Me.lblBeginDate.TabIndex = 0
        Me.lblBeginDate.Text = "Beginning Date:"
        '
        'lnkSelect
        '
        Me.lnkSelect.Location = New System.Drawing.Point(224, 432)
        Me.lnkSelect.Name = "lnkSelect"
        Me.lnkSelect.Size = New System.Drawing.Size(44, 16)
        Me.lnkSelect.TabIndex = 6
        Me.lnkSelect.TabStop = True
        Me.lnkSelect.Text = "Select"
        '
        'btnClose
        '
        Me.btnClose.CausesValidation = False
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnClose.Location = New System.Drawing.Point(568, 240)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(148, 24)
        Me.btnClose.TabIndex = 17
        Me.btnClose.Text = "Close"
        '
        'btnHelp
        '
        Me.btnHelp.CausesValidation = False
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnHelp.Location = New System.Drawing.Point(568, 272)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(148, 24)
        Me.btnHelp.TabIndex = 18
        Me.btnHelp.Text = "Help"
        '
        'lblAfterTheFact
        '
        Me.lblAfterTheFact.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAfterTheFact.ForeColor = System.Drawing.Color.Red
        Me.lblAfterTheFact.Location = New System.Drawing.Point(288, 12)
        Me.lblAfterTheFact.Name = "lblAfterTheFact"
        Me.lblAfterTheFact.Size = New System.Drawing.Size(248, 24)
        Me.lblAfterTheFact.TabIndex = 7
        Me.lblAfterTheFact.Text = "After-the-Fact"
        Me.lblAfterTheFact.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.lblAfterTheFact.Visible = False
        '
        'btnClone
        '
        Me.btnClone.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnClone.Location = New System.Drawing.Point(568, 48)
        Me.btnClone.Name = "btnClone"
        Me.btnClone.Size = New System.Drawing.Size(148, 24)
        Me.btnClone.TabIndex = 11
        Me.btnClone.Text = "Clone a Previous Payroll..."
        '
        'btnBatch
        '
        Me.btnBatch.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnBatch.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnBatch.Location = New System.Drawing.Point(568, 80)
        Me.btnBatch.Name = "btnBatch"
        Me.btnBatch.Size = New System.Drawing.Size(148, 24)
        Me.btnBatch.TabIndex = 12
        Me.btnBatch.Text = "Batch Mode..."
        '
        'btnWorksheet
        '
        Me.btnWorksheet.CausesValidation = False
        Me.btnWorksheet.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnWorksheet.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnWorksheet.Location = New System.Drawing.Point(568, 176)
        Me.btnWorksheet.Name = "btnWorksheet"
        Me.btnWorksheet.Size = New System.Drawing.Size(148, 24)
        Me.btnWorksheet.TabIndex = 15
        Me.btnWorksheet.Text = "Print a Worksheet..."
        '
        'btnDeactivate
        '
        Me.btnDeactivate.CausesValidation = False
        Me.btnDeactivate.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnDeactivate.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnDeactivate.Location = New System.Drawing.Point(568, 208)
        Me.btnDeactivate.Name = "btnDeactivate"
        Me.btnDeactivate.Size = New System.Drawing.Size(148, 24)
        Me.btnDeactivate.TabIndex = 16
        Me.btnDeactivate.Text = "Deactivate Deductions..."
        '
        'btnTime
        '
        Me.btnTime.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnTime.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnTime.Location = New System.Drawing.Point(568, 144)
        Me.btnTime.Name = "btnTime"
        Me.btnTime.Size = New System.Drawing.Size(148, 24)
        Me.btnTime.TabIndex = 14
        Me.btnTime.Text = "Timesheet Data..."
        '
        'chkPayDate
        '
        Me.chkPayDate.Appearance = System.Windows.Forms.Appearance.Button
        Me.chkPayDate.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkPayDate.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.chkPayDate.Location = New System.Drawing.Point(228, 12)
        Me.chkPayDate.Name = "chkPayDate"
        Me.chkPayDate.Size = New System.Drawing.Size(44, 20)
        Me.chkPayDate.TabIndex = 2
        Me.chkPayDate.Text = "Lock"
        Me.chkPayDate.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lnkFind
        '
        Me.lnkFind.Location = New System.Drawing.Point(188, 432)
        Me.lnkFind.Name = "lnkFind"
        Me.lnkFind.Size = New System.Drawing.Size(28, 16)
        Me.lnkFind.TabIndex = 5
        Me.lnkFind.TabStop = True
        Me.lnkFind.Text = "Find"
        '
        'btnRemote
        '
        Me.btnRemote.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnRemote.Location = New System.Drawing.Point(568, 112)
        Me.btnRemote.Name = "btnRemote"
        Me.btnRemote.Size = New System.Drawing.Size(148, 24)
        Me.btnRemote.TabIndex = 13
        Me.btnRemote.Text = "Remote Payroll Data..."
        '
        'PaySelectForm2
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnClose
        Me.ClientSize = New System.Drawing.Size(742, 460)
        Me.Controls.Add(Me.btnRemote)
        Me.Controls.Add(Me.lnkFind)
        Me.Controls.Add(Me.chkPayDate)
        Me.Controls.Add(Me.btnTime)
        Me.Controls.Add(Me.btnDeactivate)
        Me.Controls.Add(Me.btnWorksheet)
        Me.Controls.Add(Me.btnBatch)
        Me.Controls.Add(Me.btnClone)
        Me.Controls.Add(Me.lblAfterTheFact)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.lnkSelect)
        Me.Controls.Add(Me.grp)
        Me.Controls.Add(Me.lblWithRecords)
        Me.Controls.Add(Me.lstWithRecords)
        Me.Controls.Add(Me.btnEnterData)
        Me.Controls.Add(Me.lblToBePaid)
        Me.Controls.Add(Me.dtpPayDate)
        Me.Controls.Add(Me.lblPayDate)
        Me.Controls.Add(Me.lstToBePaid)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmPySel"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = " Select Employees to Pay"
        Me.grp.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
End Namespace
