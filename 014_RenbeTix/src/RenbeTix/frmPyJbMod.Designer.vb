Namespace RenbeTix
Partial Public Class frmPyJbMod
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents pnlSize As System.Windows.Forms.Panel
    Friend WithEvents grd As RenbeTix.Controls.Grid
    Friend WithEvents cboJ1 As System.Windows.Forms.ComboBox
    Friend WithEvents cboJ2 As System.Windows.Forms.ComboBox
    Friend WithEvents cboJ3 As System.Windows.Forms.ComboBox
    Friend WithEvents lblJ1 As System.Windows.Forms.Label
    Friend WithEvents lblJ2 As System.Windows.Forms.Label
    Friend WithEvents lblJ3 As System.Windows.Forms.Label
    Friend WithEvents lblEmployee As System.Windows.Forms.Label
    Friend WithEvents txtEmployee As System.Windows.Forms.TextBox
    Friend WithEvents lblDate As System.Windows.Forms.Label
    Friend WithEvents btnApply As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents lsv As System.Windows.Forms.ListView
    Friend WithEvents colJ1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents colJ2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents colJ3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents colAmount As System.Windows.Forms.ColumnHeader
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents btnEdit As System.Windows.Forms.Button
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    Friend WithEvents lblIncome As System.Windows.Forms.Label
    Friend WithEvents lblSummary As System.Windows.Forms.Label
    Friend WithEvents txtPayDate As System.Windows.Forms.TextBox
    Friend WithEvents colIndex As System.Windows.Forms.ColumnHeader
    Friend WithEvents txtTotalAmount As System.Windows.Forms.TextBox
    Friend WithEvents lblTotalAmount As System.Windows.Forms.Label
    Friend WithEvents lblTotalHours As System.Windows.Forms.Label
    Friend WithEvents txtTotalHours As System.Windows.Forms.TextBox
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.grd = New RenbeTix.Controls.Grid()
        Me.cboJ1 = New System.Windows.Forms.ComboBox()
        Me.cboJ2 = New System.Windows.Forms.ComboBox()
        Me.cboJ3 = New System.Windows.Forms.ComboBox()
        Me.lblJ1 = New System.Windows.Forms.Label()
        Me.lblJ2 = New System.Windows.Forms.Label()
        Me.lblJ3 = New System.Windows.Forms.Label()
        Me.lblEmployee = New System.Windows.Forms.Label()
        Me.txtEmployee = New System.Windows.Forms.TextBox()
        Me.txtPayDate = New System.Windows.Forms.TextBox()
        Me.lblDate = New System.Windows.Forms.Label()
        Me.btnApply = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.lsv = New System.Windows.Forms.ListView()
        Me.colJ1 = New System.Windows.Forms.ColumnHeader()
        Me.colJ2 = New System.Windows.Forms.ColumnHeader()
        Me.colJ3 = New System.Windows.Forms.ColumnHeader()
        Me.colAmount = New System.Windows.Forms.ColumnHeader()
        Me.colIndex = New System.Windows.Forms.ColumnHeader()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.btnEdit = New System.Windows.Forms.Button()
        Me.btnDelete = New System.Windows.Forms.Button()
        Me.txtTotalAmount = New System.Windows.Forms.TextBox()
        Me.lblTotalAmount = New System.Windows.Forms.Label()
        Me.lblIncome = New System.Windows.Forms.Label()
        Me.lblSummary = New System.Windows.Forms.Label()
        Me.txtTotalHours = New System.Windows.Forms.TextBox()
        Me.lblTotalHours = New System.Windows.Forms.Label()
        Me.btnHelp = New System.Windows.Forms.Button()
        Me.pnlSize = New System.Windows.Forms.Panel()
        Me.SuspendLayout()
        '
        'grd
        '
        Me.grd.CalculatorOn = True
        Me.grd.Columns = 5
        Me.grd.IsDoubleHeading = False
        Me.grd.Location = New System.Drawing.Point(208, 72)
        Me.grd.Name = "grd"
        Me.grd.Rows = 1
        Me.grd.RowsVisible = 6
        Me.grd.Size = New System.Drawing.Size(395, 117)
        Me.grd.TabIndex = 11
        '
        'cboJ1
        '
        Me.cboJ1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboJ1.Location = New System.Drawing.Point(16, 72)
        Me.cboJ1.MaxDropDownItems = 30
        Me.cboJ1.Name = "cboJ1"
        Me.cboJ1.Size = New System.Drawing.Size(176, 21)
        Me.cboJ1.TabIndex = 5
        '
        'cboJ2
        '
        Me.cboJ2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboJ2.Location = New System.Drawing.Point(16, 120)
        Me.cboJ2.MaxDropDownItems = 30
        Me.cboJ2.Name = "cboJ2"
        Me.cboJ2.Size = New System.Drawing.Size(176, 21)
        Me.cboJ2.TabIndex = 7
        '
        'cboJ3
        '
        Me.cboJ3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboJ3.Location = New System.Drawing.Point(16, 167)
        Me.cboJ3.MaxDropDownItems = 30
        Me.cboJ3.Name = "cboJ3"
        Me.cboJ3.Size = New System.Drawing.Size(176, 21)
        Me.cboJ3.TabIndex = 9
        '
        'lblJ1
        '
        Me.lblJ1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblJ1.Location = New System.Drawing.Point(20, 56)
        Me.lblJ1.Name = "lblJ1"
        Me.lblJ1.Size = New System.Drawing.Size(168, 16)
        Me.lblJ1.TabIndex = 4
        Me.lblJ1.Text = "Job Code:"
        '
        'lblJ2
        '
        Me.lblJ2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblJ2.Location = New System.Drawing.Point(20, 104)
        Me.lblJ2.Name = "lblJ2"
        Me.lblJ2.Size = New System.Drawing.Size(168, 16)
        Me.lblJ2.TabIndex = 6
        Me.lblJ2.Text = "Job Class:"
        '
        'lblJ3
        '
        Me.lblJ3.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblJ3.Location = New System.Drawing.Point(20, 151)
        Me.lblJ3.Name = "lblJ3"
        Me.lblJ3.Size = New System.Drawing.Size(168, 16)
        Me.lblJ3.TabIndex = 8
        Me.lblJ3.Text = "Job Category:"
        '
        'lblEmployee
        '
        Me.lblEmployee.Location = New System.Drawing.Point(20, 20)
        Me.lblEmployee.Name = "lblEmployee"
        Me.lblEmployee.Size = New System.Drawing.Size(72, 16)
        Me.lblEmployee.TabIndex = 0
        Me.lblEmployee.Text = "Employee:"
        '
        'txtEmployee
        '
        Me.txtEmployee.Location = New System.Drawing.Point(96, 16)
        Me.txtEmployee.Name = "txtEmployee"
        Me.txtEmployee.ReadOnly = True
        Me.txtEmployee.Size = New System.Drawing.Size(196, 20)
        Me.txtEmployee.TabIndex = 1
        Me.txtEmployee.TabStop = False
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
        'lsv
        '
        Me.lsv.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colJ1, Me.colJ2, Me.colJ3, Me.colAmount, Me.colIndex})
        Me.lsv.FullRowSelect = True
        Me.lsv.HideSelection = False
        Me.lsv.Location = New System.Drawing.Point(16, 224)
        Me.lsv.MultiSelect = False
        Me.lsv.Name = "lsv"
        Me.lsv.Size = New System.Drawing.Size(588, 136)
        Me.lsv.TabIndex = 14
        Me.lsv.UseCompatibleStateImageBehavior = False
        Me.lsv.View = System.Windows.Forms.View.Details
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
        'txtTotalAmount
        '
        Me.txtTotalAmount.Location = New System.Drawing.Point(496, 360)
        Me.txtTotalAmount.Name = "txtTotalAmount"
        Me.txtTotalAmount.ReadOnly = True
        Me.txtTotalAmount.Size = New System.Drawing.Size(84, 20)
        Me.txtTotalAmount.TabIndex = 16
        Me.txtTotalAmount.TabStop = False
        Me.txtTotalAmount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblTotalAmount
        '
        Me.lblTotalAmount.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblTotalAmount.Location = New System.Drawing.Point(420, 364)
        Me.lblTotalAmount.Name = "lblTotalAmount"
        Me.lblTotalAmount.Size = New System.Drawing.Size(72, 16)
        Me.lblTotalAmount.TabIndex = 15
        Me.lblTotalAmount.Text = "Total Amount:"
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
        'txtTotalHours
        '
        Me.txtTotalHours.Location = New System.Drawing.Point(284, 360)
        Me.txtTotalHours.Name = "txtTotalHours"
        Me.txtTotalHours.ReadOnly = True
        Me.txtTotalHours.Size = New System.Drawing.Size(84, 20)
        Me.txtTotalHours.TabIndex = 22
        Me.txtTotalHours.TabStop = False
        Me.txtTotalHours.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblTotalHours
        '
        Me.lblTotalHours.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblTotalHours.Location = New System.Drawing.Point(208, 364)
        Me.lblTotalHours.Name = "lblTotalHours"
        Me.lblTotalHours.Size = New System.Drawing.Size(72, 16)
        Me.lblTotalHours.TabIndex = 21
        Me.lblTotalHours.Text = "Total Hours:"
        '
        'btnHelp
        '
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnHelp.Location = New System.Drawing.Point(624, 80)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(96, 24)
        Me.btnHelp.TabIndex = 23
        Me.btnHelp.Text = "Help"
        '
        'pnlSize
        '
        Me.pnlSize.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlSize.Location = New System.Drawing.Point(16, 195)
        Me.pnlSize.Name = "pnlSize"
        Me.pnlSize.Size = New System.Drawing.Size(588, 10)
        Me.pnlSize.TabIndex = 24
        Me.pnlSize.Visible = False
        '
        'frmPyJbMod
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(738, 412)
        Me.Controls.Add(Me.pnlSize)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.txtTotalHours)
        Me.Controls.Add(Me.txtTotalAmount)
        Me.Controls.Add(Me.txtPayDate)
        Me.Controls.Add(Me.txtEmployee)
        Me.Controls.Add(Me.lblTotalHours)
        Me.Controls.Add(Me.lblSummary)
        Me.Controls.Add(Me.lblIncome)
        Me.Controls.Add(Me.lblTotalAmount)
        Me.Controls.Add(Me.btnDelete)
        Me.Controls.Add(Me.btnEdit)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.lsv)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnApply)
        Me.Controls.Add(Me.lblDate)
        Me.Controls.Add(Me.lblEmployee)
        Me.Controls.Add(Me.lblJ3)
        Me.Controls.Add(Me.lblJ2)
        Me.Controls.Add(Me.lblJ1)
        Me.Controls.Add(Me.cboJ3)
        Me.Controls.Add(Me.cboJ2)
        Me.Controls.Add(Me.cboJ1)
        Me.Controls.Add(Me.grd)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmPyJbMod"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = " Job Costing Data"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
End Namespace
