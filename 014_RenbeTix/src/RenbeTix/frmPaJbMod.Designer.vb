Namespace RenbeTix
Partial Class frmPaJbMod
    Inherits System.Windows.Forms.Form

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If (Not (components) Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents pnlSize As System.Windows.Forms.Panel
    Friend WithEvents CompensationGrid As RenbeTix.Controls.Grid
    Friend WithEvents JobCodeCombo As System.Windows.Forms.ComboBox
    Friend WithEvents JobClassCombo As System.Windows.Forms.ComboBox
    Friend WithEvents JobCategoryCombo As System.Windows.Forms.ComboBox
    Friend WithEvents JobCodeLabel As System.Windows.Forms.Label
    Friend WithEvents JobClassLabel As System.Windows.Forms.Label
    Friend WithEvents JobCategoryLabel As System.Windows.Forms.Label
    Friend WithEvents lblDate As System.Windows.Forms.Label
    Friend WithEvents btnApply As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents JobList As System.Windows.Forms.ListView
    Friend WithEvents colJ1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents colJ2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents colJ3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents colAmount As System.Windows.Forms.ColumnHeader
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents btnEdit As System.Windows.Forms.Button
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    Friend WithEvents lblTotal As System.Windows.Forms.Label
    Friend WithEvents lblIncome As System.Windows.Forms.Label
    Friend WithEvents lblSummary As System.Windows.Forms.Label
    Friend WithEvents txtPayDate As System.Windows.Forms.TextBox
    Friend WithEvents txtTotal As System.Windows.Forms.TextBox
    Friend WithEvents colIndex As System.Windows.Forms.ColumnHeader
    Friend WithEvents lblRecipient As System.Windows.Forms.Label
    Friend WithEvents txtRecipient As System.Windows.Forms.TextBox
    Friend WithEvents btnHelp As System.Windows.Forms.Button

    'Required by the Windows Form Designer
    'Do not modify the following code with the code editor. It can be modified using the Windows Form Designer.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.CompensationGrid = New RenbeTix.Controls.Grid()
        Me.JobCodeCombo = New System.Windows.Forms.ComboBox()
        Me.JobClassCombo = New System.Windows.Forms.ComboBox()
        Me.JobCategoryCombo = New System.Windows.Forms.ComboBox()
        Me.JobCodeLabel = New System.Windows.Forms.Label()
        Me.JobClassLabel = New System.Windows.Forms.Label()
        Me.JobCategoryLabel = New System.Windows.Forms.Label()
        Me.lblRecipient = New System.Windows.Forms.Label()
        Me.txtRecipient = New System.Windows.Forms.TextBox()
        Me.txtPayDate = New System.Windows.Forms.TextBox()
        Me.lblDate = New System.Windows.Forms.Label()
        Me.btnApply = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.JobList = New System.Windows.Forms.ListView()
        Me.colJ1 = New System.Windows.Forms.ColumnHeader()
        Me.colJ2 = New System.Windows.Forms.ColumnHeader()
        Me.colJ3 = New System.Windows.Forms.ColumnHeader()
        Me.colAmount = New System.Windows.Forms.ColumnHeader()
        Me.colIndex = New System.Windows.Forms.ColumnHeader()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.btnEdit = New System.Windows.Forms.Button()
        Me.btnDelete = New System.Windows.Forms.Button()
        Me.txtTotal = New System.Windows.Forms.TextBox()
        Me.lblTotal = New System.Windows.Forms.Label()
        Me.lblIncome = New System.Windows.Forms.Label()
        Me.lblSummary = New System.Windows.Forms.Label()
        Me.btnHelp = New System.Windows.Forms.Button()
        Me.pnlSize = New System.Windows.Forms.Panel()
        Me.SuspendLayout()
        '
        'CompensationGrid
        '
        Me.CompensationGrid.CalculatorOn = False
        Me.CompensationGrid.Columns = 5
        Me.CompensationGrid.IsDoubleHeading = False
        Me.CompensationGrid.Location = New System.Drawing.Point(208, 72)
        Me.CompensationGrid.Name = "CompensationGrid"
        Me.CompensationGrid.Rows = 1
        Me.CompensationGrid.RowsVisible = 6
        Me.CompensationGrid.Size = New System.Drawing.Size(395, 117)
        Me.CompensationGrid.TabIndex = 11
        '
        'JobCodeCombo
        '
        Me.JobCodeCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.JobCodeCombo.Location = New System.Drawing.Point(16, 72)
        Me.JobCodeCombo.MaxDropDownItems = 25
        Me.JobCodeCombo.Name = "JobCodeCombo"
        Me.JobCodeCombo.Size = New System.Drawing.Size(176, 21)
        Me.JobCodeCombo.TabIndex = 5
        '
        'JobClassCombo
        '
        Me.JobClassCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.JobClassCombo.Location = New System.Drawing.Point(16, 120)
        Me.JobClassCombo.Name = "JobClassCombo"
        Me.JobClassCombo.Size = New System.Drawing.Size(176, 21)
        Me.JobClassCombo.TabIndex = 7
        '
        'JobCategoryCombo
        '
        Me.JobCategoryCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.JobCategoryCombo.Location = New System.Drawing.Point(16, 167)
        Me.JobCategoryCombo.Name = "JobCategoryCombo"
        Me.JobCategoryCombo.Size = New System.Drawing.Size(176, 21)
        Me.JobCategoryCombo.TabIndex = 9
        '
        'JobCodeLabel
        '
        Me.JobCodeLabel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.JobCodeLabel.Location = New System.Drawing.Point(20, 56)
        Me.JobCodeLabel.Name = "JobCodeLabel"
        Me.JobCodeLabel.Size = New System.Drawing.Size(168, 16)
        Me.JobCodeLabel.TabIndex = 4
        Me.JobCodeLabel.Text = "Job Code:"
        '
        'JobClassLabel
        '
        Me.JobClassLabel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.JobClassLabel.Location = New System.Drawing.Point(20, 104)
        Me.JobClassLabel.Name = "JobClassLabel"
        Me.JobClassLabel.Size = New System.Drawing.Size(168, 16)
        Me.JobClassLabel.TabIndex = 6
        Me.JobClassLabel.Text = "Job Class:"
        '
        'JobCategoryLabel
        '
        Me.JobCategoryLabel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.JobCategoryLabel.Location = New System.Drawing.Point(20, 151)
        Me.JobCategoryLabel.Name = "JobCategoryLabel"
        Me.JobCategoryLabel.Size = New System.Drawing.Size(168, 16)
        Me.JobCategoryLabel.TabIndex = 8
        Me.JobCategoryLabel.Text = "Job Category:"
        '
        'lblRecipient
        '
        Me.lblRecipient.Location = New System.Drawing.Point(20, 20)
        Me.lblRecipient.Name = "lblRecipient"
        Me.lblRecipient.Size = New System.Drawing.Size(72, 16)
        Me.lblRecipient.TabIndex = 0
        Me.lblRecipient.Text = "Recipient:"
        '
        'txtRecipient
        '
        Me.txtRecipient.Location = New System.Drawing.Point(96, 16)
        Me.txtRecipient.Name = "txtRecipient"
        Me.txtRecipient.ReadOnly = True
        Me.txtRecipient.Size = New System.Drawing.Size(196, 20)
        Me.txtRecipient.TabIndex = 1
        Me.txtRecipient.TabStop = False
        '
        'txtPayDate
        '
        Me.txtPayDate.Location = New System.Drawing.Point(396, 16)
        Me.txtPayDate.Name = "txtPayDate"
        Me.txtPayDate.ReadOnly = True
        Me.txtPayDate.Size = New System.Drawing.Size(124, 20)
        Me.txtPayDate.TabIndex = 3
        Me.txtPayDate.TabStop = False
        '
        'lblDate
        '
        Me.lblDate.Location = New System.Drawing.Point(320, 20)
        Me.lblDate.Name = "lblDate"
        Me.lblDate.Size = New System.Drawing.Size(72, 16)
        Me.lblDate.TabIndex = 2
        Me.lblDate.Text = "Pay Date:"
        '
        'btnApply
        '
        Me.btnApply.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnApply.Location = New System.Drawing.Point(624, 16)
        Me.btnApply.Name = "btnApply"
        Me.btnApply.Size = New System.Drawing.Size(96, 24)
        Me.btnApply.TabIndex = 17
        Me.btnApply.Text = "Apply"
        '
        'btnCancel
        '
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(624, 48)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(96, 24)
        Me.btnCancel.TabIndex = 18
        Me.btnCancel.Text = "Cancel"
        '
        'JobList
        '
        Me.JobList.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colJ1, Me.colJ2, Me.colJ3, Me.colAmount, Me.colIndex})
        Me.JobList.FullRowSelect = True
        Me.JobList.HideSelection = False
        Me.JobList.Location = New System.Drawing.Point(16, 224)
        Me.JobList.MultiSelect = False
        Me.JobList.Name = "JobList"
        Me.JobList.Size = New System.Drawing.Size(588, 136)
        Me.JobList.TabIndex = 14
        Me.JobList.UseCompatibleStateImageBehavior = False
        Me.JobList.View = System.Windows.Forms.View.Details
        '
        'colJ1
        '
        Me.colJ1.Text = "Job Code"
        Me.colJ1.Width = 160
        '
        'colJ2
        '
        Me.colJ2.Text = "Job Class"
        Me.colJ2.Width = 160
        '
        'colJ3
        '
        Me.colJ3.Text = "Job Category"
        Me.colJ3.Width = 160
        '
        'colAmount
        '
        Me.colAmount.Text = "Amount"
        Me.colAmount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.colAmount.Width = 85
        '
        'colIndex
        '
        Me.colIndex.Text = ""
        Me.colIndex.Width = 0
        '
        'btnSave
        '
        Me.btnSave.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnSave.Location = New System.Drawing.Point(624, 164)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(96, 24)
        Me.btnSave.TabIndex = 12
        Me.btnSave.Text = "Save"
        '
        'btnEdit
        '
        Me.btnEdit.Enabled = False
        Me.btnEdit.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnEdit.Location = New System.Drawing.Point(624, 224)
        Me.btnEdit.Name = "btnEdit"
        Me.btnEdit.Size = New System.Drawing.Size(96, 24)
        Me.btnEdit.TabIndex = 19
        Me.btnEdit.Text = "Edit"
        '
        'btnDelete
        '
        Me.btnDelete.Enabled = False
        Me.btnDelete.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnDelete.Location = New System.Drawing.Point(624, 256)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(96, 24)
        Me.btnDelete.TabIndex = 20
        Me.btnDelete.Text = "Delete"
        '
        'txtTotal
        '
        Me.txtTotal.Location = New System.Drawing.Point(496, 360)
        Me.txtTotal.Name = "txtTotal"
        Me.txtTotal.ReadOnly = True
        Me.txtTotal.Size = New System.Drawing.Size(84, 20)
        Me.txtTotal.TabIndex = 16
        Me.txtTotal.TabStop = False
        Me.txtTotal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblTotal
        '
        Me.lblTotal.Location = New System.Drawing.Point(440, 364)
        Me.lblTotal.Name = "lblTotal"
        Me.lblTotal.Size = New System.Drawing.Size(52, 16)
        Me.lblTotal.TabIndex = 15
        Me.lblTotal.Text = "Total:"
        '
        'lblIncome
        '
        Me.lblIncome.Location = New System.Drawing.Point(212, 56)
        Me.lblIncome.Name = "lblIncome"
        Me.lblIncome.Size = New System.Drawing.Size(116, 16)
        Me.lblIncome.TabIndex = 10
        Me.lblIncome.Text = "Data Entry:"
        '
        'lblSummary
        '
        Me.lblSummary.Location = New System.Drawing.Point(20, 208)
        Me.lblSummary.Name = "lblSummary"
        Me.lblSummary.Size = New System.Drawing.Size(72, 16)
        Me.lblSummary.TabIndex = 13
        Me.lblSummary.Text = "Summary:"
        '
        'btnHelp
        '
        Me.btnHelp.CausesValidation = False
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnHelp.Location = New System.Drawing.Point(624, 80)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(96, 24)
        Me.btnHelp.TabIndex = 21
        Me.btnHelp.Text = "Help"
        '
        'pnlSize
        '
        Me.pnlSize.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlSize.Location = New System.Drawing.Point(16, 195)
        Me.pnlSize.Name = "pnlSize"
        Me.pnlSize.Size = New System.Drawing.Size(588, 10)
        Me.pnlSize.TabIndex = 25
        Me.pnlSize.Visible = False
        '
        'frmPaJbMod
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(738, 412)
        Me.Controls.Add(Me.pnlSize)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.lblSummary)
        Me.Controls.Add(Me.lblIncome)
        Me.Controls.Add(Me.txtTotal)
        Me.Controls.Add(Me.lblTotal)
        Me.Controls.Add(Me.btnDelete)
        Me.Controls.Add(Me.btnEdit)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.JobList)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnApply)
        Me.Controls.Add(Me.txtPayDate)
        Me.Controls.Add(Me.lblDate)
        Me.Controls.Add(Me.txtRecipient)
        Me.Controls.Add(Me.lblRecipient)
        Me.Controls.Add(Me.JobCategoryLabel)
        Me.Controls.Add(Me.JobClassLabel)
        Me.Controls.Add(Me.JobCodeLabel)
        Me.Controls.Add(Me.JobCategoryCombo)
        Me.Controls.Add(Me.JobClassCombo)
        Me.Controls.Add(Me.JobCodeCombo)
        Me.Controls.Add(Me.CompensationGrid)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmPaJbMod"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = " Job Costing Data"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
End Namespace
