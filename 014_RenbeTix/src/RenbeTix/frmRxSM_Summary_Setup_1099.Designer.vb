Namespace RenbeTix
Partial Class frmRxSM_Summary_Setup_1099
#Region "Windows Form Designer generated code"

  Private components As System.ComponentModel.IContainer

  Friend WithEvents lblTitle As System.Windows.Forms.Label
  Friend WithEvents txtTitle As System.Windows.Forms.TextBox
  Friend WithEvents lblOther As System.Windows.Forms.Label
  Friend WithEvents btnOK As System.Windows.Forms.Button
  Friend WithEvents lblButton As System.Windows.Forms.Label
  Friend WithEvents txtButton As System.Windows.Forms.TextBox
  Friend WithEvents btnCancel As System.Windows.Forms.Button
  Friend WithEvents btnHelp As System.Windows.Forms.Button
  Friend WithEvents lblHeading As System.Windows.Forms.Label
  Friend WithEvents lstOther As System.Windows.Forms.ListBox
  Friend WithEvents lblLines As System.Windows.Forms.Label
  Friend WithEvents lblColumns As System.Windows.Forms.Label
  Friend WithEvents nudLines As System.Windows.Forms.NumericUpDown
  Friend WithEvents nudColumns As System.Windows.Forms.NumericUpDown
  Friend WithEvents cboInclude As System.Windows.Forms.ComboBox
  Friend WithEvents lblInclude As System.Windows.Forms.Label
  Friend WithEvents CellRow0Col0 As RenbeTix.Controls.DropBox
  Friend WithEvents CellRow0Col1 As RenbeTix.Controls.DropBox
  Friend WithEvents CellRow0Col2 As RenbeTix.Controls.DropBox
  Friend WithEvents CellRow0Col3 As RenbeTix.Controls.DropBox
  Friend WithEvents CellRow0Col4 As RenbeTix.Controls.DropBox
  Friend WithEvents CellRow0Col5 As RenbeTix.Controls.DropBox
  Friend WithEvents CellRow0Col6 As RenbeTix.Controls.DropBox
  Friend WithEvents CellRow0Col7 As RenbeTix.Controls.DropBox
  Friend WithEvents CellRow0Col8 As RenbeTix.Controls.DropBox
  Friend WithEvents CellRow0Col9 As RenbeTix.Controls.DropBox
  Friend WithEvents CellRow0Col10 As RenbeTix.Controls.DropBox
  Friend WithEvents CellRow0Col11 As RenbeTix.Controls.DropBox
  Friend WithEvents CellRow1Col0 As RenbeTix.Controls.DropBox
  Friend WithEvents CellRow1Col1 As RenbeTix.Controls.DropBox
  Friend WithEvents CellRow1Col2 As RenbeTix.Controls.DropBox
  Friend WithEvents CellRow1Col3 As RenbeTix.Controls.DropBox
  Friend WithEvents CellRow1Col4 As RenbeTix.Controls.DropBox
  Friend WithEvents CellRow1Col5 As RenbeTix.Controls.DropBox
  Friend WithEvents CellRow1Col6 As RenbeTix.Controls.DropBox
  Friend WithEvents CellRow1Col7 As RenbeTix.Controls.DropBox
  Friend WithEvents CellRow1Col8 As RenbeTix.Controls.DropBox
  Friend WithEvents CellRow1Col9 As RenbeTix.Controls.DropBox
  Friend WithEvents CellRow1Col10 As RenbeTix.Controls.DropBox
  Friend WithEvents CellRow1Col11 As RenbeTix.Controls.DropBox
  Friend WithEvents CellRow2Col0 As RenbeTix.Controls.DropBox
  Friend WithEvents CellRow2Col1 As RenbeTix.Controls.DropBox
  Friend WithEvents CellRow2Col2 As RenbeTix.Controls.DropBox
  Friend WithEvents CellRow2Col3 As RenbeTix.Controls.DropBox
  Friend WithEvents CellRow2Col4 As RenbeTix.Controls.DropBox
  Friend WithEvents CellRow2Col5 As RenbeTix.Controls.DropBox
  Friend WithEvents CellRow2Col6 As RenbeTix.Controls.DropBox
  Friend WithEvents CellRow2Col7 As RenbeTix.Controls.DropBox
  Friend WithEvents CellRow2Col8 As RenbeTix.Controls.DropBox
  Friend WithEvents CellRow2Col9 As RenbeTix.Controls.DropBox
  Friend WithEvents CellRow2Col10 As RenbeTix.Controls.DropBox
  Friend WithEvents CellRow2Col11 As RenbeTix.Controls.DropBox
  Friend WithEvents btnClear As System.Windows.Forms.Button
  Friend WithEvents lstTax As System.Windows.Forms.ListBox
  Friend WithEvents lblCmp As System.Windows.Forms.Label
  Friend WithEvents lblTax As System.Windows.Forms.Label
  Friend WithEvents lblMan As System.Windows.Forms.Label
  Friend WithEvents lstCmp As System.Windows.Forms.ListBox
  Friend WithEvents lstBox As System.Windows.Forms.ListBox
  Friend WithEvents lblBox As System.Windows.Forms.Label
  Friend WithEvents lstMan As System.Windows.Forms.ListBox

  'Form Dispose()
  'clean up any resources being used by the Form object.
  Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)

    If disposing Then
      If Not (components Is Nothing) Then
        components.Dispose()
      End If
    End If

    MyBase.Dispose(disposing)

  End Sub

  'Required by the Windows Form Designer
  <System.Diagnostics.DebuggerStepThrough()> _
  Private Sub InitializeComponent()
    Me.lblTitle = New System.Windows.Forms.Label
    Me.txtTitle = New System.Windows.Forms.TextBox
    Me.lstCmp = New System.Windows.Forms.ListBox
    Me.lstTax = New System.Windows.Forms.ListBox
    Me.lstBox = New System.Windows.Forms.ListBox
    Me.lstOther = New System.Windows.Forms.ListBox
    Me.lblCmp = New System.Windows.Forms.Label
    Me.lblTax = New System.Windows.Forms.Label
    Me.lblBox = New System.Windows.Forms.Label
    Me.lblOther = New System.Windows.Forms.Label
    Me.btnOK = New System.Windows.Forms.Button
    Me.lblButton = New System.Windows.Forms.Label
    Me.txtButton = New System.Windows.Forms.TextBox
    Me.btnCancel = New System.Windows.Forms.Button
    Me.btnHelp = New System.Windows.Forms.Button
    Me.lblHeading = New System.Windows.Forms.Label
    Me.lblLines = New System.Windows.Forms.Label
    Me.lblColumns = New System.Windows.Forms.Label
    Me.nudLines = New System.Windows.Forms.NumericUpDown
    Me.nudColumns = New System.Windows.Forms.NumericUpDown
    Me.cboInclude = New System.Windows.Forms.ComboBox
    Me.lblInclude = New System.Windows.Forms.Label
    Me.CellRow0Col0 = New RenbeTix.Controls.DropBox
    Me.CellRow0Col1 = New RenbeTix.Controls.DropBox
    Me.CellRow0Col2 = New RenbeTix.Controls.DropBox
    Me.CellRow0Col3 = New RenbeTix.Controls.DropBox
    Me.CellRow0Col4 = New RenbeTix.Controls.DropBox
    Me.CellRow0Col5 = New RenbeTix.Controls.DropBox
    Me.CellRow0Col6 = New RenbeTix.Controls.DropBox
    Me.CellRow0Col7 = New RenbeTix.Controls.DropBox
    Me.CellRow0Col8 = New RenbeTix.Controls.DropBox
    Me.CellRow0Col9 = New RenbeTix.Controls.DropBox
    Me.CellRow0Col10 = New RenbeTix.Controls.DropBox
    Me.CellRow0Col11 = New RenbeTix.Controls.DropBox
    Me.CellRow1Col0 = New RenbeTix.Controls.DropBox
    Me.CellRow1Col1 = New RenbeTix.Controls.DropBox
    Me.CellRow1Col2 = New RenbeTix.Controls.DropBox
    Me.CellRow1Col3 = New RenbeTix.Controls.DropBox
    Me.CellRow1Col4 = New RenbeTix.Controls.DropBox
    Me.CellRow1Col5 = New RenbeTix.Controls.DropBox
    Me.CellRow1Col6 = New RenbeTix.Controls.DropBox
    Me.CellRow1Col7 = New RenbeTix.Controls.DropBox
    Me.CellRow1Col8 = New RenbeTix.Controls.DropBox
    Me.CellRow1Col9 = New RenbeTix.Controls.DropBox
    Me.CellRow1Col10 = New RenbeTix.Controls.DropBox
    Me.CellRow1Col11 = New RenbeTix.Controls.DropBox
    Me.CellRow2Col0 = New RenbeTix.Controls.DropBox
    Me.CellRow2Col1 = New RenbeTix.Controls.DropBox
    Me.CellRow2Col2 = New RenbeTix.Controls.DropBox
    Me.CellRow2Col3 = New RenbeTix.Controls.DropBox
    Me.CellRow2Col4 = New RenbeTix.Controls.DropBox
    Me.CellRow2Col5 = New RenbeTix.Controls.DropBox
    Me.CellRow2Col6 = New RenbeTix.Controls.DropBox
    Me.CellRow2Col7 = New RenbeTix.Controls.DropBox
    Me.CellRow2Col8 = New RenbeTix.Controls.DropBox
    Me.CellRow2Col9 = New RenbeTix.Controls.DropBox
    Me.CellRow2Col10 = New RenbeTix.Controls.DropBox
    Me.CellRow2Col11 = New RenbeTix.Controls.DropBox
    Me.btnClear = New System.Windows.Forms.Button
    Me.lblMan = New System.Windows.Forms.Label
    Me.lstMan = New System.Windows.Forms.ListBox
    CType(Me.nudLines, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.nudColumns, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.SuspendLayout()
    '
    'lblTitle
    '
    Me.lblTitle.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.lblTitle.Location = New System.Drawing.Point(16, 20)
    Me.lblTitle.Name = "lblTitle"
    Me.lblTitle.Size = New System.Drawing.Size(83, 16)
    Me.lblTitle.TabIndex = 0
    Me.lblTitle.Text = "Report Title:"
    '
    'txtTitle
    '
    Me.txtTitle.Location = New System.Drawing.Point(104, 16)
    Me.txtTitle.MaxLength = 30
    Me.txtTitle.Name = "txtTitle"
    Me.txtTitle.Size = New System.Drawing.Size(188, 20)
    Me.txtTitle.TabIndex = 1
    Me.txtTitle.Text = ""
    '
    'lstCmp
    '
    Me.lstCmp.Location = New System.Drawing.Point(16, 176)
    Me.lstCmp.Name = "lstCmp"
    Me.lstCmp.Size = New System.Drawing.Size(232, 121)
    Me.lstCmp.TabIndex = 48
    '
    'lstTax
    '
    Me.lstTax.Location = New System.Drawing.Point(264, 176)
    Me.lstTax.Name = "lstTax"
    Me.lstTax.Size = New System.Drawing.Size(232, 121)
    Me.lstTax.TabIndex = 50
    '
    'lstBox
    '
    Me.lstBox.Location = New System.Drawing.Point(512, 176)
    Me.lstBox.Name = "lstBox"
    Me.lstBox.Size = New System.Drawing.Size(232, 121)
    Me.lstBox.TabIndex = 52
    '
    'lstOther
    '
    Me.lstOther.Location = New System.Drawing.Point(512, 320)
    Me.lstOther.Name = "lstOther"
    Me.lstOther.Size = New System.Drawing.Size(232, 121)
    Me.lstOther.TabIndex = 56
    '
    'lblCmp
    '
    Me.lblCmp.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.lblCmp.Location = New System.Drawing.Point(20, 160)
    Me.lblCmp.Name = "lblCmp"
    Me.lblCmp.Size = New System.Drawing.Size(216, 16)
    Me.lblCmp.TabIndex = 47
    Me.lblCmp.Text = "Compensations:"
    '
    'lblTax
    '
    Me.lblTax.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.lblTax.Location = New System.Drawing.Point(268, 160)
    Me.lblTax.Name = "lblTax"
    Me.lblTax.Size = New System.Drawing.Size(216, 16)
    Me.lblTax.TabIndex = 49
    Me.lblTax.Text = "Taxes and Deductions:"
    '
    'lblBox
    '
    Me.lblBox.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.lblBox.Location = New System.Drawing.Point(516, 160)
    Me.lblBox.Name = "lblBox"
    Me.lblBox.Size = New System.Drawing.Size(216, 16)
    Me.lblBox.TabIndex = 51
    Me.lblBox.Text = "Form 1099 Box:"
    '
    'lblOther
    '
    Me.lblOther.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.lblOther.Location = New System.Drawing.Point(516, 304)
    Me.lblOther.Name = "lblOther"
    Me.lblOther.Size = New System.Drawing.Size(216, 16)
    Me.lblOther.TabIndex = 55
    Me.lblOther.Text = "Other:"
    '
    'btnOK
    '
    Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.btnOK.Location = New System.Drawing.Point(336, 452)
    Me.btnOK.Name = "btnOK"
    Me.btnOK.Size = New System.Drawing.Size(96, 24)
    Me.btnOK.TabIndex = 57
    Me.btnOK.Text = "OK"
    '
    'lblButton
    '
    Me.lblButton.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.lblButton.Location = New System.Drawing.Point(16, 44)
    Me.lblButton.Name = "lblButton"
    Me.lblButton.Size = New System.Drawing.Size(84, 16)
    Me.lblButton.TabIndex = 2
    Me.lblButton.Text = "Button Caption:"
    '
    'txtButton
    '
    Me.txtButton.Location = New System.Drawing.Point(104, 40)
    Me.txtButton.MaxLength = 12
    Me.txtButton.Name = "txtButton"
    Me.txtButton.Size = New System.Drawing.Size(92, 20)
    Me.txtButton.TabIndex = 3
    Me.txtButton.Text = ""
    '
    'btnCancel
    '
    Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
    Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.btnCancel.Location = New System.Drawing.Point(544, 452)
    Me.btnCancel.Name = "btnCancel"
    Me.btnCancel.Size = New System.Drawing.Size(96, 24)
    Me.btnCancel.TabIndex = 59
    Me.btnCancel.Text = "Cancel"
    '
    'btnHelp
    '
    Me.btnHelp.CausesValidation = False
    Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.btnHelp.Location = New System.Drawing.Point(648, 452)
    Me.btnHelp.Name = "btnHelp"
    Me.btnHelp.Size = New System.Drawing.Size(96, 24)
    Me.btnHelp.TabIndex = 60
    Me.btnHelp.Text = "Help"
    '
    'lblHeading
    '
    Me.lblHeading.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.lblHeading.Location = New System.Drawing.Point(16, 70)
    Me.lblHeading.Name = "lblHeading"
    Me.lblHeading.Size = New System.Drawing.Size(108, 14)
    Me.lblHeading.TabIndex = 10
    Me.lblHeading.Text = "Column Headings:"
    '
    'lblLines
    '
    Me.lblLines.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.lblLines.Location = New System.Drawing.Point(592, 20)
    Me.lblLines.Name = "lblLines"
    Me.lblLines.Size = New System.Drawing.Size(100, 16)
    Me.lblLines.TabIndex = 6
    Me.lblLines.Text = "Lines Per Row:"
    '
    'lblColumns
    '
    Me.lblColumns.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.lblColumns.Location = New System.Drawing.Point(592, 48)
    Me.lblColumns.Name = "lblColumns"
    Me.lblColumns.Size = New System.Drawing.Size(100, 16)
    Me.lblColumns.TabIndex = 8
    Me.lblColumns.Text = "Columns Per Page:"
    '
    'nudLines
    '
    Me.nudLines.Location = New System.Drawing.Point(696, 16)
    Me.nudLines.Maximum = New Decimal(New Integer() {3, 0, 0, 0})
    Me.nudLines.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
    Me.nudLines.Name = "nudLines"
    Me.nudLines.Size = New System.Drawing.Size(48, 20)
    Me.nudLines.TabIndex = 7
    Me.nudLines.Value = New Decimal(New Integer() {1, 0, 0, 0})
    '
    'nudColumns
    '
    Me.nudColumns.Location = New System.Drawing.Point(696, 44)
    Me.nudColumns.Maximum = New Decimal(New Integer() {12, 0, 0, 0})
    Me.nudColumns.Minimum = New Decimal(New Integer() {2, 0, 0, 0})
    Me.nudColumns.Name = "nudColumns"
    Me.nudColumns.Size = New System.Drawing.Size(48, 20)
    Me.nudColumns.TabIndex = 9
    Me.nudColumns.Value = New Decimal(New Integer() {2, 0, 0, 0})
    '
    'cboInclude
    '
    Me.cboInclude.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
    Me.cboInclude.Location = New System.Drawing.Point(372, 16)
    Me.cboInclude.Name = "cboInclude"
    Me.cboInclude.Size = New System.Drawing.Size(192, 21)
    Me.cboInclude.TabIndex = 5
    '
    'lblInclude
    '
    Me.lblInclude.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.lblInclude.Location = New System.Drawing.Point(320, 20)
    Me.lblInclude.Name = "lblInclude"
    Me.lblInclude.Size = New System.Drawing.Size(48, 16)
    Me.lblInclude.TabIndex = 4
    Me.lblInclude.Text = "Include:"
    '
    'CellRow0Col0
    '
    Me.CellRow0Col0.AllowDrop = True
    Me.CellRow0Col0.BackColor = System.Drawing.SystemColors.ControlLightLight
    Me.CellRow0Col0.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
    Me.CellRow0Col0.ColNumber = 0
    Me.CellRow0Col0.LinNumber = 0
    Me.CellRow0Col0.Location = New System.Drawing.Point(16, 84)
    Me.CellRow0Col0.Name = "CellRow0Col0"
    Me.CellRow0Col0.ReadOnly = True
    Me.CellRow0Col0.Size = New System.Drawing.Size(66, 20)
    Me.CellRow0Col0.TabIndex = 11
    Me.CellRow0Col0.TabStop = False
    Me.CellRow0Col0.Text = ""
    '
    'CellRow0Col1
    '
    Me.CellRow0Col1.AllowDrop = True
    Me.CellRow0Col1.BackColor = System.Drawing.SystemColors.ControlLightLight
    Me.CellRow0Col1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
    Me.CellRow0Col1.ColNumber = 1
    Me.CellRow0Col1.LinNumber = 0
    Me.CellRow0Col1.Location = New System.Drawing.Point(84, 84)
    Me.CellRow0Col1.Name = "CellRow0Col1"
    Me.CellRow0Col1.ReadOnly = True
    Me.CellRow0Col1.Size = New System.Drawing.Size(58, 20)
    Me.CellRow0Col1.TabIndex = 12
    Me.CellRow0Col1.TabStop = False
    Me.CellRow0Col1.Text = ""
    Me.CellRow0Col1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
    '
    'CellRow0Col2
    '
    Me.CellRow0Col2.AllowDrop = True
    Me.CellRow0Col2.BackColor = System.Drawing.SystemColors.ControlLightLight
    Me.CellRow0Col2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
    Me.CellRow0Col2.ColNumber = 2
    Me.CellRow0Col2.LinNumber = 0
    Me.CellRow0Col2.Location = New System.Drawing.Point(144, 84)
    Me.CellRow0Col2.Name = "CellRow0Col2"
    Me.CellRow0Col2.ReadOnly = True
    Me.CellRow0Col2.Size = New System.Drawing.Size(58, 20)
    Me.CellRow0Col2.TabIndex = 13
    Me.CellRow0Col2.TabStop = False
    Me.CellRow0Col2.Text = ""
    Me.CellRow0Col2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
    '
    'CellRow0Col3
    '
    Me.CellRow0Col3.AllowDrop = True
    Me.CellRow0Col3.BackColor = System.Drawing.SystemColors.ControlLightLight
    Me.CellRow0Col3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
    Me.CellRow0Col3.ColNumber = 3
    Me.CellRow0Col3.LinNumber = 0
    Me.CellRow0Col3.Location = New System.Drawing.Point(204, 84)
    Me.CellRow0Col3.Name = "CellRow0Col3"
    Me.CellRow0Col3.ReadOnly = True
    Me.CellRow0Col3.Size = New System.Drawing.Size(58, 20)
    Me.CellRow0Col3.TabIndex = 14
    Me.CellRow0Col3.TabStop = False
    Me.CellRow0Col3.Text = ""
    Me.CellRow0Col3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
    '
    'CellRow0Col4
    '
    Me.CellRow0Col4.AllowDrop = True
    Me.CellRow0Col4.BackColor = System.Drawing.SystemColors.ControlLightLight
    Me.CellRow0Col4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
    Me.CellRow0Col4.ColNumber = 4
    Me.CellRow0Col4.LinNumber = 0
    Me.CellRow0Col4.Location = New System.Drawing.Point(264, 84)
    Me.CellRow0Col4.Name = "CellRow0Col4"
    Me.CellRow0Col4.ReadOnly = True
    Me.CellRow0Col4.Size = New System.Drawing.Size(58, 20)
    Me.CellRow0Col4.TabIndex = 15
    Me.CellRow0Col4.TabStop = False
    Me.CellRow0Col4.Text = ""
    Me.CellRow0Col4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
    '
    'CellRow0Col5
    '
    Me.CellRow0Col5.AllowDrop = True
    Me.CellRow0Col5.BackColor = System.Drawing.SystemColors.ControlLightLight
    Me.CellRow0Col5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
    Me.CellRow0Col5.ColNumber = 5
    Me.CellRow0Col5.LinNumber = 0
    Me.CellRow0Col5.Location = New System.Drawing.Point(324, 84)
    Me.CellRow0Col5.Name = "CellRow0Col5"
    Me.CellRow0Col5.ReadOnly = True
    Me.CellRow0Col5.Size = New System.Drawing.Size(58, 20)
    Me.CellRow0Col5.TabIndex = 16
    Me.CellRow0Col5.TabStop = False
    Me.CellRow0Col5.Text = ""
    Me.CellRow0Col5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
    '
    'CellRow0Col6
    '
    Me.CellRow0Col6.AllowDrop = True
    Me.CellRow0Col6.BackColor = System.Drawing.SystemColors.ControlLightLight
    Me.CellRow0Col6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
    Me.CellRow0Col6.ColNumber = 6
    Me.CellRow0Col6.LinNumber = 0
    Me.CellRow0Col6.Location = New System.Drawing.Point(384, 84)
    Me.CellRow0Col6.Name = "CellRow0Col6"
    Me.CellRow0Col6.ReadOnly = True
    Me.CellRow0Col6.Size = New System.Drawing.Size(58, 20)
    Me.CellRow0Col6.TabIndex = 17
    Me.CellRow0Col6.TabStop = False
    Me.CellRow0Col6.Text = ""
    Me.CellRow0Col6.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
    '
    'CellRow0Col7
    '
    Me.CellRow0Col7.AllowDrop = True
    Me.CellRow0Col7.BackColor = System.Drawing.SystemColors.ControlLightLight
    Me.CellRow0Col7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
    Me.CellRow0Col7.ColNumber = 7
    Me.CellRow0Col7.LinNumber = 0
    Me.CellRow0Col7.Location = New System.Drawing.Point(444, 84)
    Me.CellRow0Col7.Name = "CellRow0Col7"
    Me.CellRow0Col7.ReadOnly = True
    Me.CellRow0Col7.Size = New System.Drawing.Size(58, 20)
    Me.CellRow0Col7.TabIndex = 18
    Me.CellRow0Col7.TabStop = False
    Me.CellRow0Col7.Text = ""
    Me.CellRow0Col7.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
    '
    'CellRow0Col8
    '
    Me.CellRow0Col8.AllowDrop = True
    Me.CellRow0Col8.BackColor = System.Drawing.SystemColors.ControlLightLight
    Me.CellRow0Col8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
    Me.CellRow0Col8.ColNumber = 8
    Me.CellRow0Col8.LinNumber = 0
    Me.CellRow0Col8.Location = New System.Drawing.Point(504, 84)
    Me.CellRow0Col8.Name = "CellRow0Col8"
    Me.CellRow0Col8.ReadOnly = True
    Me.CellRow0Col8.Size = New System.Drawing.Size(58, 20)
    Me.CellRow0Col8.TabIndex = 19
    Me.CellRow0Col8.TabStop = False
    Me.CellRow0Col8.Text = ""
    Me.CellRow0Col8.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
    '
    'CellRow0Col9
    '
    Me.CellRow0Col9.AllowDrop = True
    Me.CellRow0Col9.BackColor = System.Drawing.SystemColors.ControlLightLight
    Me.CellRow0Col9.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
    Me.CellRow0Col9.ColNumber = 9
    Me.CellRow0Col9.LinNumber = 0
    Me.CellRow0Col9.Location = New System.Drawing.Point(564, 84)
    Me.CellRow0Col9.Name = "CellRow0Col9"
    Me.CellRow0Col9.ReadOnly = True
    Me.CellRow0Col9.Size = New System.Drawing.Size(58, 20)
    Me.CellRow0Col9.TabIndex = 20
    Me.CellRow0Col9.TabStop = False
    Me.CellRow0Col9.Text = ""
    Me.CellRow0Col9.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
    '
    'CellRow0Col10
    '
    Me.CellRow0Col10.AllowDrop = True
    Me.CellRow0Col10.BackColor = System.Drawing.SystemColors.ControlLightLight
    Me.CellRow0Col10.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
    Me.CellRow0Col10.ColNumber = 10
    Me.CellRow0Col10.LinNumber = 0
    Me.CellRow0Col10.Location = New System.Drawing.Point(624, 84)
    Me.CellRow0Col10.Name = "CellRow0Col10"
    Me.CellRow0Col10.ReadOnly = True
    Me.CellRow0Col10.Size = New System.Drawing.Size(58, 20)
    Me.CellRow0Col10.TabIndex = 21
    Me.CellRow0Col10.TabStop = False
    Me.CellRow0Col10.Text = ""
    Me.CellRow0Col10.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
    '
    'CellRow0Col11
    '
    Me.CellRow0Col11.AllowDrop = True
    Me.CellRow0Col11.BackColor = System.Drawing.SystemColors.ControlLightLight
    Me.CellRow0Col11.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
    Me.CellRow0Col11.ColNumber = 11
    Me.CellRow0Col11.LinNumber = 0
    Me.CellRow0Col11.Location = New System.Drawing.Point(684, 84)
    Me.CellRow0Col11.Name = "CellRow0Col11"
    Me.CellRow0Col11.ReadOnly = True
    Me.CellRow0Col11.Size = New System.Drawing.Size(58, 20)
    Me.CellRow0Col11.TabIndex = 22
    Me.CellRow0Col11.TabStop = False
    Me.CellRow0Col11.Text = ""
    Me.CellRow0Col11.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
    '
    'CellRow1Col0
    '
    Me.CellRow1Col0.AllowDrop = True
    Me.CellRow1Col0.BackColor = System.Drawing.SystemColors.ControlLightLight
    Me.CellRow1Col0.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
    Me.CellRow1Col0.ColNumber = 0
    Me.CellRow1Col0.LinNumber = 1
    Me.CellRow1Col0.Location = New System.Drawing.Point(24, 106)
    Me.CellRow1Col0.Name = "CellRow1Col0"
    Me.CellRow1Col0.ReadOnly = True
    Me.CellRow1Col0.Size = New System.Drawing.Size(58, 20)
    Me.CellRow1Col0.TabIndex = 23
    Me.CellRow1Col0.TabStop = False
    Me.CellRow1Col0.Text = ""
    '
    'CellRow1Col1
    '
    Me.CellRow1Col1.AllowDrop = True
    Me.CellRow1Col1.BackColor = System.Drawing.SystemColors.ControlLightLight
    Me.CellRow1Col1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
    Me.CellRow1Col1.ColNumber = 1
    Me.CellRow1Col1.LinNumber = 1
    Me.CellRow1Col1.Location = New System.Drawing.Point(84, 106)
    Me.CellRow1Col1.Name = "CellRow1Col1"
    Me.CellRow1Col1.ReadOnly = True
    Me.CellRow1Col1.Size = New System.Drawing.Size(58, 20)
    Me.CellRow1Col1.TabIndex = 24
    Me.CellRow1Col1.TabStop = False
    Me.CellRow1Col1.Text = ""
    Me.CellRow1Col1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
    '
    'CellRow1Col2
    '
    Me.CellRow1Col2.AllowDrop = True
    Me.CellRow1Col2.BackColor = System.Drawing.SystemColors.ControlLightLight
    Me.CellRow1Col2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
    Me.CellRow1Col2.ColNumber = 2
    Me.CellRow1Col2.LinNumber = 1
    Me.CellRow1Col2.Location = New System.Drawing.Point(144, 106)
    Me.CellRow1Col2.Name = "CellRow1Col2"
    Me.CellRow1Col2.ReadOnly = True
    Me.CellRow1Col2.Size = New System.Drawing.Size(58, 20)
    Me.CellRow1Col2.TabIndex = 25
    Me.CellRow1Col2.TabStop = False
    Me.CellRow1Col2.Text = ""
    Me.CellRow1Col2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
    '
    'CellRow1Col3
    '
    Me.CellRow1Col3.AllowDrop = True
    Me.CellRow1Col3.BackColor = System.Drawing.SystemColors.ControlLightLight
    Me.CellRow1Col3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
    Me.CellRow1Col3.ColNumber = 3
    Me.CellRow1Col3.LinNumber = 1
    Me.CellRow1Col3.Location = New System.Drawing.Point(204, 106)
    Me.CellRow1Col3.Name = "CellRow1Col3"
    Me.CellRow1Col3.ReadOnly = True
    Me.CellRow1Col3.Size = New System.Drawing.Size(58, 20)
    Me.CellRow1Col3.TabIndex = 26
    Me.CellRow1Col3.TabStop = False
    Me.CellRow1Col3.Text = ""
    Me.CellRow1Col3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
    '
    'CellRow1Col4
    '
    Me.CellRow1Col4.AllowDrop = True
    Me.CellRow1Col4.BackColor = System.Drawing.SystemColors.ControlLightLight
    Me.CellRow1Col4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
    Me.CellRow1Col4.ColNumber = 4
    Me.CellRow1Col4.LinNumber = 1
    Me.CellRow1Col4.Location = New System.Drawing.Point(264, 106)
    Me.CellRow1Col4.Name = "CellRow1Col4"
    Me.CellRow1Col4.ReadOnly = True
    Me.CellRow1Col4.Size = New System.Drawing.Size(58, 20)
    Me.CellRow1Col4.TabIndex = 27
    Me.CellRow1Col4.TabStop = False
    Me.CellRow1Col4.Text = ""
    Me.CellRow1Col4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
    '
    'CellRow1Col5
    '
    Me.CellRow1Col5.AllowDrop = True
    Me.CellRow1Col5.BackColor = System.Drawing.SystemColors.ControlLightLight
    Me.CellRow1Col5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
    Me.CellRow1Col5.ColNumber = 5
    Me.CellRow1Col5.LinNumber = 1
    Me.CellRow1Col5.Location = New System.Drawing.Point(324, 106)
    Me.CellRow1Col5.Name = "CellRow1Col5"
    Me.CellRow1Col5.ReadOnly = True
    Me.CellRow1Col5.Size = New System.Drawing.Size(58, 20)
    Me.CellRow1Col5.TabIndex = 28
    Me.CellRow1Col5.TabStop = False
    Me.CellRow1Col5.Text = ""
    Me.CellRow1Col5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
    '
    'CellRow1Col6
    '
    Me.CellRow1Col6.AllowDrop = True
    Me.CellRow1Col6.BackColor = System.Drawing.SystemColors.ControlLightLight
    Me.CellRow1Col6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
    Me.CellRow1Col6.ColNumber = 6
    Me.CellRow1Col6.LinNumber = 1
    Me.CellRow1Col6.Location = New System.Drawing.Point(384, 106)
    Me.CellRow1Col6.Name = "CellRow1Col6"
    Me.CellRow1Col6.ReadOnly = True
    Me.CellRow1Col6.Size = New System.Drawing.Size(58, 20)
    Me.CellRow1Col6.TabIndex = 29
    Me.CellRow1Col6.TabStop = False
    Me.CellRow1Col6.Text = ""
    Me.CellRow1Col6.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
    '
    'CellRow1Col7
    '
    Me.CellRow1Col7.AllowDrop = True
    Me.CellRow1Col7.BackColor = System.Drawing.SystemColors.ControlLightLight
    Me.CellRow1Col7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
    Me.CellRow1Col7.ColNumber = 7
    Me.CellRow1Col7.LinNumber = 1
    Me.CellRow1Col7.Location = New System.Drawing.Point(444, 106)
    Me.CellRow1Col7.Name = "CellRow1Col7"
    Me.CellRow1Col7.ReadOnly = True
    Me.CellRow1Col7.Size = New System.Drawing.Size(58, 20)
    Me.CellRow1Col7.TabIndex = 30
    Me.CellRow1Col7.TabStop = False
    Me.CellRow1Col7.Text = ""
    Me.CellRow1Col7.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
    '
    'CellRow1Col8
    '
    Me.CellRow1Col8.AllowDrop = True
    Me.CellRow1Col8.BackColor = System.Drawing.SystemColors.ControlLightLight
    Me.CellRow1Col8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
    Me.CellRow1Col8.ColNumber = 8
    Me.CellRow1Col8.LinNumber = 1
    Me.CellRow1Col8.Location = New System.Drawing.Point(504, 106)
    Me.CellRow1Col8.Name = "CellRow1Col8"
    Me.CellRow1Col8.ReadOnly = True
    Me.CellRow1Col8.Size = New System.Drawing.Size(58, 20)
    Me.CellRow1Col8.TabIndex = 31
    Me.CellRow1Col8.TabStop = False
    Me.CellRow1Col8.Text = ""
    Me.CellRow1Col8.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
    '
    'CellRow1Col9
    '
    Me.CellRow1Col9.AllowDrop = True
    Me.CellRow1Col9.BackColor = System.Drawing.SystemColors.ControlLightLight
    Me.CellRow1Col9.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
    Me.CellRow1Col9.ColNumber = 9
    Me.CellRow1Col9.LinNumber = 1
    Me.CellRow1Col9.Location = New System.Drawing.Point(564, 106)
    Me.CellRow1Col9.Name = "CellRow1Col9"
    Me.CellRow1Col9.ReadOnly = True
    Me.CellRow1Col9.Size = New System.Drawing.Size(58, 20)
    Me.CellRow1Col9.TabIndex = 32
    Me.CellRow1Col9.TabStop = False
    Me.CellRow1Col9.Text = ""
    Me.CellRow1Col9.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
    '
    'CellRow1Col10
    '
    Me.CellRow1Col10.AllowDrop = True
    Me.CellRow1Col10.BackColor = System.Drawing.SystemColors.ControlLightLight
    Me.CellRow1Col10.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
    Me.CellRow1Col10.ColNumber = 10
    Me.CellRow1Col10.LinNumber = 1
    Me.CellRow1Col10.Location = New System.Drawing.Point(624, 106)
    Me.CellRow1Col10.Name = "CellRow1Col10"
    Me.CellRow1Col10.ReadOnly = True
    Me.CellRow1Col10.Size = New System.Drawing.Size(58, 20)
    Me.CellRow1Col10.TabIndex = 33
    Me.CellRow1Col10.TabStop = False
    Me.CellRow1Col10.Text = ""
    Me.CellRow1Col10.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
    '
    'CellRow1Col11
    '
    Me.CellRow1Col11.AllowDrop = True
    Me.CellRow1Col11.BackColor = System.Drawing.SystemColors.ControlLightLight
    Me.CellRow1Col11.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
    Me.CellRow1Col11.ColNumber = 11
    Me.CellRow1Col11.LinNumber = 1
    Me.CellRow1Col11.Location = New System.Drawing.Point(684, 106)
    Me.CellRow1Col11.Name = "CellRow1Col11"
    Me.CellRow1Col11.ReadOnly = True
    Me.CellRow1Col11.Size = New System.Drawing.Size(58, 20)
    Me.CellRow1Col11.TabIndex = 34
    Me.CellRow1Col11.TabStop = False
    Me.CellRow1Col11.Text = ""
    Me.CellRow1Col11.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
    '
    'CellRow2Col0
    '
    Me.CellRow2Col0.AllowDrop = True
    Me.CellRow2Col0.BackColor = System.Drawing.SystemColors.ControlLightLight
    Me.CellRow2Col0.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
    Me.CellRow2Col0.ColNumber = 0
    Me.CellRow2Col0.LinNumber = 2
    Me.CellRow2Col0.Location = New System.Drawing.Point(24, 128)
    Me.CellRow2Col0.Name = "CellRow2Col0"
    Me.CellRow2Col0.ReadOnly = True
    Me.CellRow2Col0.Size = New System.Drawing.Size(58, 20)
    Me.CellRow2Col0.TabIndex = 35
    Me.CellRow2Col0.TabStop = False
    Me.CellRow2Col0.Text = ""
    '
    'CellRow2Col1
    '
    Me.CellRow2Col1.AllowDrop = True
    Me.CellRow2Col1.BackColor = System.Drawing.SystemColors.ControlLightLight
    Me.CellRow2Col1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
    Me.CellRow2Col1.ColNumber = 1
    Me.CellRow2Col1.LinNumber = 2
    Me.CellRow2Col1.Location = New System.Drawing.Point(84, 128)
    Me.CellRow2Col1.Name = "CellRow2Col1"
    Me.CellRow2Col1.ReadOnly = True
    Me.CellRow2Col1.Size = New System.Drawing.Size(58, 20)
    Me.CellRow2Col1.TabIndex = 36
    Me.CellRow2Col1.TabStop = False
    Me.CellRow2Col1.Text = ""
    Me.CellRow2Col1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
    '
    'CellRow2Col2
    '
    Me.CellRow2Col2.AllowDrop = True
    Me.CellRow2Col2.BackColor = System.Drawing.SystemColors.ControlLightLight
    Me.CellRow2Col2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
    Me.CellRow2Col2.ColNumber = 2
    Me.CellRow2Col2.LinNumber = 2
    Me.CellRow2Col2.Location = New System.Drawing.Point(144, 128)
    Me.CellRow2Col2.Name = "CellRow2Col2"
    Me.CellRow2Col2.ReadOnly = True
    Me.CellRow2Col2.Size = New System.Drawing.Size(58, 20)
    Me.CellRow2Col2.TabIndex = 37
    Me.CellRow2Col2.TabStop = False
    Me.CellRow2Col2.Text = ""
    Me.CellRow2Col2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
    '
    'CellRow2Col3
    '
    Me.CellRow2Col3.AllowDrop = True
    Me.CellRow2Col3.BackColor = System.Drawing.SystemColors.ControlLightLight
    Me.CellRow2Col3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
    Me.CellRow2Col3.ColNumber = 3
    Me.CellRow2Col3.LinNumber = 2
    Me.CellRow2Col3.Location = New System.Drawing.Point(204, 128)
    Me.CellRow2Col3.Name = "CellRow2Col3"
    Me.CellRow2Col3.ReadOnly = True
    Me.CellRow2Col3.Size = New System.Drawing.Size(58, 20)
    Me.CellRow2Col3.TabIndex = 38
    Me.CellRow2Col3.TabStop = False
    Me.CellRow2Col3.Text = ""
    Me.CellRow2Col3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
    '
    'CellRow2Col4
    '
    Me.CellRow2Col4.AllowDrop = True
    Me.CellRow2Col4.BackColor = System.Drawing.SystemColors.ControlLightLight
    Me.CellRow2Col4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
    Me.CellRow2Col4.ColNumber = 4
    Me.CellRow2Col4.LinNumber = 2
    Me.CellRow2Col4.Location = New System.Drawing.Point(264, 128)
    Me.CellRow2Col4.Name = "CellRow2Col4"
    Me.CellRow2Col4.ReadOnly = True
    Me.CellRow2Col4.Size = New System.Drawing.Size(58, 20)
    Me.CellRow2Col4.TabIndex = 39
    Me.CellRow2Col4.TabStop = False
    Me.CellRow2Col4.Text = ""
    Me.CellRow2Col4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
    '
    'CellRow2Col5
    '
    Me.CellRow2Col5.AllowDrop = True
    Me.CellRow2Col5.BackColor = System.Drawing.SystemColors.ControlLightLight
    Me.CellRow2Col5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
    Me.CellRow2Col5.ColNumber = 5
    Me.CellRow2Col5.LinNumber = 2
    Me.CellRow2Col5.Location = New System.Drawing.Point(324, 128)
    Me.CellRow2Col5.Name = "CellRow2Col5"
    Me.CellRow2Col5.ReadOnly = True
    Me.CellRow2Col5.Size = New System.Drawing.Size(58, 20)
    Me.CellRow2Col5.TabIndex = 40
    Me.CellRow2Col5.TabStop = False
    Me.CellRow2Col5.Text = ""
    Me.CellRow2Col5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
    '
    'CellRow2Col6
    '
    Me.CellRow2Col6.AllowDrop = True
    Me.CellRow2Col6.BackColor = System.Drawing.SystemColors.ControlLightLight
    Me.CellRow2Col6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
    Me.CellRow2Col6.ColNumber = 6
    Me.CellRow2Col6.LinNumber = 2
    Me.CellRow2Col6.Location = New System.Drawing.Point(384, 128)
    Me.CellRow2Col6.Name = "CellRow2Col6"
    Me.CellRow2Col6.ReadOnly = True
    Me.CellRow2Col6.Size = New System.Drawing.Size(58, 20)
    Me.CellRow2Col6.TabIndex = 41
    Me.CellRow2Col6.TabStop = False
    Me.CellRow2Col6.Text = ""
    Me.CellRow2Col6.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
    '
    'CellRow2Col7
    '
    Me.CellRow2Col7.AllowDrop = True
    Me.CellRow2Col7.BackColor = System.Drawing.SystemColors.ControlLightLight
    Me.CellRow2Col7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
    Me.CellRow2Col7.ColNumber = 7
    Me.CellRow2Col7.LinNumber = 2
    Me.CellRow2Col7.Location = New System.Drawing.Point(444, 128)
    Me.CellRow2Col7.Name = "CellRow2Col7"
    Me.CellRow2Col7.ReadOnly = True
    Me.CellRow2Col7.Size = New System.Drawing.Size(58, 20)
    Me.CellRow2Col7.TabIndex = 42
    Me.CellRow2Col7.TabStop = False
    Me.CellRow2Col7.Text = ""
    Me.CellRow2Col7.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
    '
    'CellRow2Col8
    '
    Me.CellRow2Col8.AllowDrop = True
    Me.CellRow2Col8.BackColor = System.Drawing.SystemColors.ControlLightLight
    Me.CellRow2Col8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
    Me.CellRow2Col8.ColNumber = 8
    Me.CellRow2Col8.LinNumber = 2
    Me.CellRow2Col8.Location = New System.Drawing.Point(504, 128)
    Me.CellRow2Col8.Name = "CellRow2Col8"
    Me.CellRow2Col8.ReadOnly = True
    Me.CellRow2Col8.Size = New System.Drawing.Size(58, 20)
    Me.CellRow2Col8.TabIndex = 43
    Me.CellRow2Col8.TabStop = False
    Me.CellRow2Col8.Text = ""
    Me.CellRow2Col8.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
    '
    'CellRow2Col9
    '
    Me.CellRow2Col9.AllowDrop = True
    Me.CellRow2Col9.BackColor = System.Drawing.SystemColors.ControlLightLight
    Me.CellRow2Col9.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
    Me.CellRow2Col9.ColNumber = 9
    Me.CellRow2Col9.LinNumber = 2
    Me.CellRow2Col9.Location = New System.Drawing.Point(564, 128)
    Me.CellRow2Col9.Name = "CellRow2Col9"
    Me.CellRow2Col9.ReadOnly = True
    Me.CellRow2Col9.Size = New System.Drawing.Size(58, 20)
    Me.CellRow2Col9.TabIndex = 44
    Me.CellRow2Col9.TabStop = False
    Me.CellRow2Col9.Text = ""
    Me.CellRow2Col9.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
    '
    'CellRow2Col10
    '
    Me.CellRow2Col10.AllowDrop = True
    Me.CellRow2Col10.BackColor = System.Drawing.SystemColors.ControlLightLight
    Me.CellRow2Col10.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
    Me.CellRow2Col10.ColNumber = 10
    Me.CellRow2Col10.LinNumber = 2
    Me.CellRow2Col10.Location = New System.Drawing.Point(624, 128)
    Me.CellRow2Col10.Name = "CellRow2Col10"
    Me.CellRow2Col10.ReadOnly = True
    Me.CellRow2Col10.Size = New System.Drawing.Size(58, 20)
    Me.CellRow2Col10.TabIndex = 45
    Me.CellRow2Col10.TabStop = False
    Me.CellRow2Col10.Text = ""
    Me.CellRow2Col10.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
    '
    'CellRow2Col11
    '
    Me.CellRow2Col11.AllowDrop = True
    Me.CellRow2Col11.BackColor = System.Drawing.SystemColors.ControlLightLight
    Me.CellRow2Col11.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
    Me.CellRow2Col11.ColNumber = 11
    Me.CellRow2Col11.LinNumber = 2
    Me.CellRow2Col11.Location = New System.Drawing.Point(684, 128)
    Me.CellRow2Col11.Name = "CellRow2Col11"
    Me.CellRow2Col11.ReadOnly = True
    Me.CellRow2Col11.Size = New System.Drawing.Size(58, 20)
    Me.CellRow2Col11.TabIndex = 46
    Me.CellRow2Col11.TabStop = False
    Me.CellRow2Col11.Text = ""
    Me.CellRow2Col11.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
    '
    'btnClear
    '
    Me.btnClear.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.btnClear.Location = New System.Drawing.Point(440, 452)
    Me.btnClear.Name = "btnClear"
    Me.btnClear.Size = New System.Drawing.Size(96, 24)
    Me.btnClear.TabIndex = 58
    Me.btnClear.Text = "Clear"
    '
    'lblMan
    '
    Me.lblMan.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.lblMan.Location = New System.Drawing.Point(268, 304)
    Me.lblMan.Name = "lblMan"
    Me.lblMan.Size = New System.Drawing.Size(216, 16)
    Me.lblMan.TabIndex = 53
    Me.lblMan.Text = "Management Data:"
    '
    'lstMan
    '
    Me.lstMan.Location = New System.Drawing.Point(264, 320)
    Me.lstMan.Name = "lstMan"
    Me.lstMan.Size = New System.Drawing.Size(232, 121)
    Me.lstMan.TabIndex = 54
    '
    'frmRxSM_Summary_Setup_1099
    '
    Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
    Me.CancelButton = Me.btnCancel
    Me.ClientSize = New System.Drawing.Size(762, 488)
    Me.Controls.Add(Me.lblMan)
    Me.Controls.Add(Me.lstMan)
    Me.Controls.Add(Me.btnClear)
    Me.Controls.Add(Me.CellRow2Col11)
    Me.Controls.Add(Me.CellRow2Col10)
    Me.Controls.Add(Me.CellRow2Col9)
    Me.Controls.Add(Me.CellRow2Col8)
    Me.Controls.Add(Me.CellRow2Col7)
    Me.Controls.Add(Me.CellRow2Col6)
    Me.Controls.Add(Me.CellRow2Col5)
    Me.Controls.Add(Me.CellRow2Col4)
    Me.Controls.Add(Me.CellRow2Col3)
    Me.Controls.Add(Me.CellRow2Col2)
    Me.Controls.Add(Me.CellRow2Col1)
    Me.Controls.Add(Me.CellRow2Col0)
    Me.Controls.Add(Me.CellRow1Col11)
    Me.Controls.Add(Me.CellRow1Col10)
    Me.Controls.Add(Me.CellRow1Col9)
    Me.Controls.Add(Me.CellRow1Col8)
    Me.Controls.Add(Me.CellRow1Col7)
    Me.Controls.Add(Me.CellRow1Col6)
    Me.Controls.Add(Me.CellRow1Col5)
    Me.Controls.Add(Me.CellRow1Col4)
    Me.Controls.Add(Me.CellRow1Col3)
    Me.Controls.Add(Me.CellRow1Col2)
    Me.Controls.Add(Me.CellRow1Col1)
    Me.Controls.Add(Me.CellRow1Col0)
    Me.Controls.Add(Me.CellRow0Col11)
    Me.Controls.Add(Me.CellRow0Col10)
    Me.Controls.Add(Me.CellRow0Col9)
    Me.Controls.Add(Me.CellRow0Col8)
    Me.Controls.Add(Me.CellRow0Col7)
    Me.Controls.Add(Me.CellRow0Col6)
    Me.Controls.Add(Me.CellRow0Col5)
    Me.Controls.Add(Me.CellRow0Col4)
    Me.Controls.Add(Me.CellRow0Col3)
    Me.Controls.Add(Me.CellRow0Col2)
    Me.Controls.Add(Me.CellRow0Col1)
    Me.Controls.Add(Me.CellRow0Col0)
    Me.Controls.Add(Me.txtButton)
    Me.Controls.Add(Me.txtTitle)
    Me.Controls.Add(Me.lblInclude)
    Me.Controls.Add(Me.cboInclude)
    Me.Controls.Add(Me.nudColumns)
    Me.Controls.Add(Me.nudLines)
    Me.Controls.Add(Me.lblColumns)
    Me.Controls.Add(Me.lblLines)
    Me.Controls.Add(Me.lblHeading)
    Me.Controls.Add(Me.btnHelp)
    Me.Controls.Add(Me.btnCancel)
    Me.Controls.Add(Me.lblButton)
    Me.Controls.Add(Me.btnOK)
    Me.Controls.Add(Me.lblOther)
    Me.Controls.Add(Me.lblBox)
    Me.Controls.Add(Me.lblTax)
    Me.Controls.Add(Me.lblCmp)
    Me.Controls.Add(Me.lstOther)
    Me.Controls.Add(Me.lstBox)
    Me.Controls.Add(Me.lstTax)
    Me.Controls.Add(Me.lstCmp)
    Me.Controls.Add(Me.lblTitle)
    Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
    Me.Name = "frmRpSM_Summary_Setup_1099"
    Me.ShowInTaskbar = False
    Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
    Me.Text = " Form 1099 Summary Report Setup"
    CType(Me.nudLines, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.nudColumns, System.ComponentModel.ISupportInitialize).EndInit()
    Me.ResumeLayout(False)

  End Sub

#End Region

End Class
End Namespace
