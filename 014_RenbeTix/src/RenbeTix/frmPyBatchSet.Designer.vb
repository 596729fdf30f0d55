Namespace RenbeTix

Partial Public Class frmPyBatchSet
  Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

  Protected Overrides Sub Dispose(ByVal disposing As Boolean)
    If disposing AndAlso components IsNot Nothing Then
      components.Dispose()
    End If
    MyBase.Dispose(disposing)
  End Sub

  Private components As System.ComponentModel.IContainer

  Friend WithEvents btnOK As System.Windows.Forms.Button
  Friend WithEvents btnClear As System.Windows.Forms.Button
  Friend WithEvents btnCancel As System.Windows.Forms.Button
  Friend WithEvents btnHelp As System.Windows.Forms.Button
  Friend WithEvents nudColumns As System.Windows.Forms.NumericUpDown
  Friend WithEvents lblColumns As System.Windows.Forms.Label
  Friend WithEvents ColumnDrop11 As RenbeTix.Controls.DropBox
  Friend WithEvents ColumnDrop10 As RenbeTix.Controls.DropBox
  Friend WithEvents ColumnDrop9 As RenbeTix.Controls.DropBox
  Friend WithEvents ColumnDrop8 As RenbeTix.Controls.DropBox
  Friend WithEvents ColumnDrop7 As RenbeTix.Controls.DropBox
  Friend WithEvents ColumnDrop6 As RenbeTix.Controls.DropBox
  Friend WithEvents ColumnDrop5 As RenbeTix.Controls.DropBox
  Friend WithEvents ColumnDrop4 As RenbeTix.Controls.DropBox
  Friend WithEvents ColumnDrop3 As RenbeTix.Controls.DropBox
  Friend WithEvents ColumnDrop2 As RenbeTix.Controls.DropBox
  Friend WithEvents ColumnDrop1 As RenbeTix.Controls.DropBox
  Friend WithEvents lblHeading As System.Windows.Forms.Label
  Friend WithEvents ColumnDrop0 As RenbeTix.Controls.DropBox
  Friend WithEvents lblDedRate As System.Windows.Forms.Label
  Friend WithEvents lstDedRate As System.Windows.Forms.ListBox
  Friend WithEvents lblDed As System.Windows.Forms.Label
  Friend WithEvents lstDed As System.Windows.Forms.ListBox
  Friend WithEvents lstIncRate As System.Windows.Forms.ListBox
  Friend WithEvents lblInc As System.Windows.Forms.Label
  Friend WithEvents lstInc As System.Windows.Forms.ListBox
  Friend WithEvents lblTaxRate As System.Windows.Forms.Label
  Friend WithEvents lstTaxRate As System.Windows.Forms.ListBox
  Friend WithEvents lblTax As System.Windows.Forms.Label
  Friend WithEvents lstTax As System.Windows.Forms.ListBox
  Friend WithEvents lblIncRate As System.Windows.Forms.Label
  Friend WithEvents lblLvUsed As System.Windows.Forms.Label
  Friend WithEvents lstLvUsed As System.Windows.Forms.ListBox
  Friend WithEvents lblLvEarn As System.Windows.Forms.Label
  Friend WithEvents lstLvEarn As System.Windows.Forms.ListBox
  Friend WithEvents lnkRpLayout As System.Windows.Forms.LinkLabel

  'NOTE: The following procedure is required by the Windows Form Designer
  'It can be modified using the Windows Form Designer.
  'Do not modify it using the code editor.
  <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
    Dim baseItem As New clsRpItem
    Dim inc As New clsRpItem
    Dim incRate As New clsRpItem
    Dim lvEarn As New clsRpItem
    Dim lvUsed As New clsRpItem
    Dim tax As New clsRpItem
    Dim taxRate As New clsRpItem
    Dim ded As New clsRpItem
    Dim dedRate As New clsRpItem
    Dim layout As New clsRpItem
    Dim l2 As New clsRpItem
    Dim l1 As New clsRpItem

    Me.btnOK = New System.Windows.Forms.Button
    Me.btnClear = New System.Windows.Forms.Button
    Me.btnCancel = New System.Windows.Forms.Button
    Me.btnHelp = New System.Windows.Forms.Button
    Me.nudColumns = New System.Windows.Forms.NumericUpDown
    Me.lblColumns = New System.Windows.Forms.Label
    Me.ColumnDrop11 = New RenbeTix.Controls.DropBox
    Me.ColumnDrop10 = New RenbeTix.Controls.DropBox
    Me.ColumnDrop9 = New RenbeTix.Controls.DropBox
    Me.ColumnDrop8 = New RenbeTix.Controls.DropBox
    Me.ColumnDrop7 = New RenbeTix.Controls.DropBox
    Me.ColumnDrop6 = New RenbeTix.Controls.DropBox
    Me.ColumnDrop5 = New RenbeTix.Controls.DropBox
    Me.ColumnDrop4 = New RenbeTix.Controls.DropBox
    Me.ColumnDrop3 = New RenbeTix.Controls.DropBox
    Me.ColumnDrop2 = New RenbeTix.Controls.DropBox
    Me.ColumnDrop1 = New RenbeTix.Controls.DropBox
    Me.lblHeading = New System.Windows.Forms.Label
    Me.ColumnDrop0 = New RenbeTix.Controls.DropBox
    Me.lblTaxRate = New System.Windows.Forms.Label
    Me.lstTaxRate = New System.Windows.Forms.ListBox
    Me.lblTax = New System.Windows.Forms.Label
    Me.lstTax = New System.Windows.Forms.ListBox
    Me.lblLvUsed = New System.Windows.Forms.Label
    Me.lstLvUsed = New System.Windows.Forms.ListBox
    Me.lblLvEarn = New System.Windows.Forms.Label
    Me.lstLvEarn = New System.Windows.Forms.ListBox
    Me.lblDedRate = New System.Windows.Forms.Label
    Me.lstDedRate = New System.Windows.Forms.ListBox
    Me.lblDed = New System.Windows.Forms.Label
    Me.lstDed = New System.Windows.Forms.ListBox
    Me.lblIncRate = New System.Windows.Forms.Label
    Me.lstIncRate = New System.Windows.Forms.ListBox
    Me.lblInc = New System.Windows.Forms.Label
    Me.lstInc = New System.Windows.Forms.ListBox
    Me.lnkRpLayout = New System.Windows.Forms.LinkLabel
    CType(Me.nudColumns, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.SuspendLayout()
    '
    'btnOK
    '
    Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.btnOK.Location = New System.Drawing.Point(324, 440)
    Me.btnOK.Name = "btnOK"
    Me.btnOK.Size = New System.Drawing.Size(96, 24)
    Me.btnOK.TabIndex = 31
    Me.btnOK.Text = "OK"
    '
    'btnClear
    '
    Me.btnClear.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.btnClear.Location = New System.Drawing.Point(428, 440)
    Me.btnClear.Name = "btnClear"
    Me.btnClear.Size = New System.Drawing.Size(96, 24)
    Me.btnClear.TabIndex = 32
    Me.btnClear.Text = "Clear"
    '
    'btnCancel
    '
    Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.btnCancel.Location = New System.Drawing.Point(532, 440)
    Me.btnCancel.Name = "btnCancel"
    Me.btnCancel.Size = New System.Drawing.Size(96, 24)
    Me.btnCancel.TabIndex = 33
    Me.btnCancel.Text = "Cancel"
    '
    'btnHelp
    '
    Me.btnHelp.CausesValidation = False
    Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.btnHelp.Location = New System.Drawing.Point(636, 440)
    Me.btnHelp.Name = "btnHelp"
    Me.btnHelp.Size = New System.Drawing.Size(96, 24)
    Me.btnHelp.TabIndex = 34
    Me.btnHelp.Text = "Help"
    '
    'nudColumns
    '
    Me.nudColumns.Location = New System.Drawing.Point(688, 16)
    Me.nudColumns.Maximum = New Decimal(New Integer() {12, 0, 0, 0})
    Me.nudColumns.Name = "nudColumns"
    Me.nudColumns.Size = New System.Drawing.Size(48, 20)
    Me.nudColumns.TabIndex = 2
    Me.nudColumns.Value = New Decimal(New Integer() {6, 0, 0, 0})
    '
    'lblColumns
    '
    Me.lblColumns.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.lblColumns.Location = New System.Drawing.Point(584, 20)
    Me.lblColumns.Name = "lblColumns"
    Me.lblColumns.Size = New System.Drawing.Size(100, 16)
    Me.lblColumns.TabIndex = 1
    Me.lblColumns.Text = "Columns Per Page:"
    '
    'ColumnDrop11
    '
    Me.ColumnDrop11.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
    Me.ColumnDrop11.ColNumber = 11
    Me.ColumnDrop11.LinNumber = 0
    Me.ColumnDrop11.Location = New System.Drawing.Point(676, 52)
    Me.ColumnDrop11.Multiline = True
    Me.ColumnDrop11.Name = "ColumnDrop11"
    baseItem.Abbreviation = ""
    baseItem.ColNumber = 0
    baseItem.Family = RenbeTix.Support.cEnum.RpItemFamily.CustomTitle
    baseItem.Id = 0
    baseItem.IdItem = 0
    baseItem.Index = 0
    baseItem.LinNumber = 0
    baseItem.RpIdentifier = RenbeTix.Support.cEnum.RpIdentifier.UnDefined
    baseItem.Status = RenbeTix.Support.cEnum.Status.Deleted
    baseItem.Title = ""
    Me.ColumnDrop11.RpItem = baseItem
    Me.ColumnDrop11.Size = New System.Drawing.Size(58, 36)
    Me.ColumnDrop11.TabIndex = 14
    Me.ColumnDrop11.TabStop = False
    Me.ColumnDrop11.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
    '
    'ColumnDrop10
    '
    Me.ColumnDrop10.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
    Me.ColumnDrop10.ColNumber = 10
    Me.ColumnDrop10.LinNumber = 0
    Me.ColumnDrop10.Location = New System.Drawing.Point(616, 52)
    Me.ColumnDrop10.Multiline = True
    Me.ColumnDrop10.Name = "ColumnDrop10"
    inc.Abbreviation = ""
    inc.ColNumber = 0
    inc.Family = RenbeTix.Support.cEnum.RpItemFamily.CustomTitle
    inc.Id = 0
    inc.IdItem = 0
    inc.Index = 0
    inc.LinNumber = 0
    inc.RpIdentifier = RenbeTix.Support.cEnum.RpIdentifier.UnDefined
    inc.Status = RenbeTix.Support.cEnum.Status.Deleted
    inc.Title = ""
    Me.ColumnDrop10.RpItem = inc
    Me.ColumnDrop10.Size = New System.Drawing.Size(58, 36)
    Me.ColumnDrop10.TabIndex = 13
    Me.ColumnDrop10.TabStop = False
    Me.ColumnDrop10.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
    '
    'ColumnDrop9
    '
    Me.ColumnDrop9.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
    Me.ColumnDrop9.ColNumber = 9
    Me.ColumnDrop9.LinNumber = 0
    Me.ColumnDrop9.Location = New System.Drawing.Point(556, 52)
    Me.ColumnDrop9.Multiline = True
    Me.ColumnDrop9.Name = "ColumnDrop9"
    incRate.Abbreviation = ""
    incRate.ColNumber = 0
    incRate.Family = RenbeTix.Support.cEnum.RpItemFamily.CustomTitle
    incRate.Id = 0
    incRate.IdItem = 0
    incRate.Index = 0
    incRate.LinNumber = 0
    incRate.RpIdentifier = RenbeTix.Support.cEnum.RpIdentifier.UnDefined
    incRate.Status = RenbeTix.Support.cEnum.Status.Deleted
    incRate.Title = ""
    Me.ColumnDrop9.RpItem = incRate
    Me.ColumnDrop9.Size = New System.Drawing.Size(58, 36)
    Me.ColumnDrop9.TabIndex = 12
    Me.ColumnDrop9.TabStop = False
    Me.ColumnDrop9.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
    '
    'ColumnDrop8
    '
    Me.ColumnDrop8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
    Me.ColumnDrop8.ColNumber = 8
    Me.ColumnDrop8.LinNumber = 0
    Me.ColumnDrop8.Location = New System.Drawing.Point(496, 52)
    Me.ColumnDrop8.Multiline = True
    Me.ColumnDrop8.Name = "ColumnDrop8"
    lvEarn.Abbreviation = ""
    lvEarn.ColNumber = 0
    lvEarn.Family = RenbeTix.Support.cEnum.RpItemFamily.CustomTitle
    lvEarn.Id = 0
    lvEarn.IdItem = 0
    lvEarn.Index = 0
    lvEarn.LinNumber = 0
    lvEarn.RpIdentifier = RenbeTix.Support.cEnum.RpIdentifier.UnDefined
    lvEarn.Status = RenbeTix.Support.cEnum.Status.Deleted
    lvEarn.Title = ""
    Me.ColumnDrop8.RpItem = lvEarn
    Me.ColumnDrop8.Size = New System.Drawing.Size(58, 36)
    Me.ColumnDrop8.TabIndex = 11
    Me.ColumnDrop8.TabStop = False
    Me.ColumnDrop8.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
    '
    'ColumnDrop7
    '
    Me.ColumnDrop7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
    Me.ColumnDrop7.ColNumber = 7
    Me.ColumnDrop7.LinNumber = 0
    Me.ColumnDrop7.Location = New System.Drawing.Point(436, 52)
    Me.ColumnDrop7.Multiline = True
    Me.ColumnDrop7.Name = "ColumnDrop7"
    lvUsed.Abbreviation = ""
    lvUsed.ColNumber = 0
    lvUsed.Family = RenbeTix.Support.cEnum.RpItemFamily.CustomTitle
    lvUsed.Id = 0
    lvUsed.IdItem = 0
    lvUsed.Index = 0
    lvUsed.LinNumber = 0
    lvUsed.RpIdentifier = RenbeTix.Support.cEnum.RpIdentifier.UnDefined
    lvUsed.Status = RenbeTix.Support.cEnum.Status.Deleted
    lvUsed.Title = ""
    Me.ColumnDrop7.RpItem = lvUsed
    Me.ColumnDrop7.Size = New System.Drawing.Size(58, 36)
    Me.ColumnDrop7.TabIndex = 10
    Me.ColumnDrop7.TabStop = False
    Me.ColumnDrop7.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
    '
    'ColumnDrop6
    '
    Me.ColumnDrop6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
    Me.ColumnDrop6.ColNumber = 6
    Me.ColumnDrop6.LinNumber = 0
    Me.ColumnDrop6.Location = New System.Drawing.Point(376, 52)
    Me.ColumnDrop6.Multiline = True
    Me.ColumnDrop6.Name = "ColumnDrop6"
    tax.Abbreviation = ""
    tax.ColNumber = 0
    tax.Family = RenbeTix.Support.cEnum.RpItemFamily.CustomTitle
    tax.Id = 0
    tax.IdItem = 0
    tax.Index = 0
    tax.LinNumber = 0
    tax.RpIdentifier = RenbeTix.Support.cEnum.RpIdentifier.UnDefined
    tax.Status = RenbeTix.Support.cEnum.Status.Deleted
    tax.Title = ""
    Me.ColumnDrop6.RpItem = tax
    Me.ColumnDrop6.Size = New System.Drawing.Size(58, 36)
    Me.ColumnDrop6.TabIndex = 9
    Me.ColumnDrop6.TabStop = False
    Me.ColumnDrop6.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
    '
    'ColumnDrop5
    '
    Me.ColumnDrop5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
    Me.ColumnDrop5.ColNumber = 5
    Me.ColumnDrop5.LinNumber = 0
    Me.ColumnDrop5.Location = New System.Drawing.Point(316, 52)
    Me.ColumnDrop5.Multiline = True
    Me.ColumnDrop5.Name = "ColumnDrop5"
    taxRate.Abbreviation = ""
    taxRate.ColNumber = 0
    taxRate.Family = RenbeTix.Support.cEnum.RpItemFamily.CustomTitle
    taxRate.Id = 0
    taxRate.IdItem = 0
    taxRate.Index = 0
    taxRate.LinNumber = 0
    taxRate.RpIdentifier = RenbeTix.Support.cEnum.RpIdentifier.UnDefined
    taxRate.Status = RenbeTix.Support.cEnum.Status.Deleted
    taxRate.Title = ""
    Me.ColumnDrop5.RpItem = taxRate
    Me.ColumnDrop5.Size = New System.Drawing.Size(58, 36)
    Me.ColumnDrop5.TabIndex = 8
    Me.ColumnDrop5.TabStop = False
    Me.ColumnDrop5.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
    '
    'ColumnDrop4
    '
    Me.ColumnDrop4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
    Me.ColumnDrop4.ColNumber = 4
    Me.ColumnDrop4.LinNumber = 0
    Me.ColumnDrop4.Location = New System.Drawing.Point(256, 52)
    Me.ColumnDrop4.Multiline = True
    Me.ColumnDrop4.Name = "ColumnDrop4"
    ded.Abbreviation = ""
    ded.ColNumber = 0
    ded.Family = RenbeTix.Support.cEnum.RpItemFamily.CustomTitle
    ded.Id = 0
    ded.IdItem = 0
    ded.Index = 0
    ded.LinNumber = 0
    ded.RpIdentifier = RenbeTix.Support.cEnum.RpIdentifier.UnDefined
    ded.Status = RenbeTix.Support.cEnum.Status.Deleted
    ded.Title = ""
    Me.ColumnDrop4.RpItem = ded
    Me.ColumnDrop4.Size = New System.Drawing.Size(58, 36)
    Me.ColumnDrop4.TabIndex = 7
    Me.ColumnDrop4.TabStop = False
    Me.ColumnDrop4.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
    '
    'ColumnDrop3
    '
    Me.ColumnDrop3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
    Me.ColumnDrop3.ColNumber = 3
    Me.ColumnDrop3.LinNumber = 0
    Me.ColumnDrop3.Location = New System.Drawing.Point(196, 52)
    Me.ColumnDrop3.Multiline = True
    Me.ColumnDrop3.Name = "ColumnDrop3"
    dedRate.Abbreviation = ""
    dedRate.ColNumber = 0
    dedRate.Family = RenbeTix.Support.cEnum.RpItemFamily.CustomTitle
    dedRate.Id = 0
    dedRate.IdItem = 0
    dedRate.Index = 0
    dedRate.LinNumber = 0
    dedRate.RpIdentifier = RenbeTix.Support.cEnum.RpIdentifier.UnDefined
    dedRate.Status = RenbeTix.Support.cEnum.Status.Deleted
    dedRate.Title = ""
    Me.ColumnDrop3.RpItem = dedRate
    Me.ColumnDrop3.Size = New System.Drawing.Size(58, 36)
    Me.ColumnDrop3.TabIndex = 6
    Me.ColumnDrop3.TabStop = False
    Me.ColumnDrop3.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
    '
    'ColumnDrop2
    '
    Me.ColumnDrop2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
    Me.ColumnDrop2.ColNumber = 2
    Me.ColumnDrop2.LinNumber = 0
    Me.ColumnDrop2.Location = New System.Drawing.Point(136, 52)
    Me.ColumnDrop2.Multiline = True
    Me.ColumnDrop2.Name = "ColumnDrop2"
    layout.Abbreviation = ""
    layout.ColNumber = 0
    layout.Family = RenbeTix.Support.cEnum.RpItemFamily.CustomTitle
    layout.Id = 0
    layout.IdItem = 0
    layout.Index = 0
    layout.LinNumber = 0
    layout.RpIdentifier = RenbeTix.Support.cEnum.RpIdentifier.UnDefined
    layout.Status = RenbeTix.Support.cEnum.Status.Deleted
    layout.Title = ""
    Me.ColumnDrop2.RpItem = layout
    Me.ColumnDrop2.Size = New System.Drawing.Size(58, 36)
    Me.ColumnDrop2.TabIndex = 5
    Me.ColumnDrop2.TabStop = False
    Me.ColumnDrop2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
    '
    'ColumnDrop1
    '
    Me.ColumnDrop1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
    Me.ColumnDrop1.ColNumber = 1
    Me.ColumnDrop1.LinNumber = 0
    Me.ColumnDrop1.Location = New System.Drawing.Point(76, 52)
    Me.ColumnDrop1.Multiline = True
    Me.ColumnDrop1.Name = "ColumnDrop1"
    l2.Abbreviation = ""
    l2.ColNumber = 0
    l2.Family = RenbeTix.Support.cEnum.RpItemFamily.CustomTitle
    l2.Id = 0
    l2.IdItem = 0
    l2.Index = 0
    l2.LinNumber = 0
    l2.RpIdentifier = RenbeTix.Support.cEnum.RpIdentifier.UnDefined
    l2.Status = RenbeTix.Support.cEnum.Status.Deleted
    l2.Title = ""
    Me.ColumnDrop1.RpItem = l2
    Me.ColumnDrop1.Size = New System.Drawing.Size(58, 36)
    Me.ColumnDrop1.TabIndex = 4
    Me.ColumnDrop1.TabStop = False
    Me.ColumnDrop1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
    '
    'lblHeading
    '
    Me.lblHeading.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.lblHeading.Location = New System.Drawing.Point(16, 32)
    Me.lblHeading.Name = "lblHeading"
    Me.lblHeading.Size = New System.Drawing.Size(108, 14)
    Me.lblHeading.TabIndex = 0
    Me.lblHeading.Text = "Column Headings:"
    '
    'ColumnDrop0
    '
    Me.ColumnDrop0.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
    Me.ColumnDrop0.ColNumber = 0
    Me.ColumnDrop0.LinNumber = 0
    Me.ColumnDrop0.Location = New System.Drawing.Point(16, 52)
    Me.ColumnDrop0.Multiline = True
    Me.ColumnDrop0.Name = "ColumnDrop0"
    l1.Abbreviation = ""
    l1.ColNumber = 0
    l1.Family = RenbeTix.Support.cEnum.RpItemFamily.CustomTitle
    l1.Id = 0
    l1.IdItem = 0
    l1.Index = 0
    l1.LinNumber = 0
    l1.RpIdentifier = RenbeTix.Support.cEnum.RpIdentifier.UnDefined
    l1.Status = RenbeTix.Support.cEnum.Status.Deleted
    l1.Title = ""
    Me.ColumnDrop0.RpItem = l1
    Me.ColumnDrop0.Size = New System.Drawing.Size(58, 36)
    Me.ColumnDrop0.TabIndex = 3
    Me.ColumnDrop0.TabStop = False
    Me.ColumnDrop0.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
    '
    'lblTaxRate
    '
    Me.lblTaxRate.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.lblTaxRate.Location = New System.Drawing.Point(200, 272)
    Me.lblTaxRate.Name = "lblTaxRate"
    Me.lblTaxRate.Size = New System.Drawing.Size(172, 16)
    Me.lblTaxRate.TabIndex = 25
    Me.lblTaxRate.Text = "Tax Rate:"
    '
    'lstTaxRate
    '
    Me.lstTaxRate.Location = New System.Drawing.Point(196, 288)
    Me.lstTaxRate.Name = "lstTaxRate"
    Me.lstTaxRate.Size = New System.Drawing.Size(176, 134)
    Me.lstTaxRate.TabIndex = 26
    '
    'lblTax
    '
    Me.lblTax.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.lblTax.Location = New System.Drawing.Point(20, 272)
    Me.lblTax.Name = "lblTax"
    Me.lblTax.Size = New System.Drawing.Size(172, 16)
    Me.lblTax.TabIndex = 23
    Me.lblTax.Text = "Taxes:"
    '
    'lstTax
    '
    Me.lstTax.Location = New System.Drawing.Point(16, 288)
    Me.lstTax.Name = "lstTax"
    Me.lstTax.Size = New System.Drawing.Size(176, 134)
    Me.lstTax.TabIndex = 24
    '
    'lblLvUsed
    '
    Me.lblLvUsed.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.lblLvUsed.Location = New System.Drawing.Point(560, 104)
    Me.lblLvUsed.Name = "lblLvUsed"
    Me.lblLvUsed.Size = New System.Drawing.Size(172, 16)
    Me.lblLvUsed.TabIndex = 21
    Me.lblLvUsed.Text = "Leave Used:"
    '
    'lstLvUsed
    '
    Me.lstLvUsed.Location = New System.Drawing.Point(556, 120)
    Me.lstLvUsed.Name = "lstLvUsed"
    Me.lstLvUsed.Size = New System.Drawing.Size(176, 134)
    Me.lstLvUsed.TabIndex = 22
    '
    'lblLvEarn
    '
    Me.lblLvEarn.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.lblLvEarn.Location = New System.Drawing.Point(380, 104)
    Me.lblLvEarn.Name = "lblLvEarn"
    Me.lblLvEarn.Size = New System.Drawing.Size(172, 16)
    Me.lblLvEarn.TabIndex = 19
    Me.lblLvEarn.Text = "Leave Earned:"
    '
    'lstLvEarn
    '
    Me.lstLvEarn.Location = New System.Drawing.Point(376, 120)
    Me.lstLvEarn.Name = "lstLvEarn"
    Me.lstLvEarn.Size = New System.Drawing.Size(176, 134)
    Me.lstLvEarn.TabIndex = 20
    '
    'lblDedRate
    '
    Me.lblDedRate.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.lblDedRate.Location = New System.Drawing.Point(560, 272)
    Me.lblDedRate.Name = "lblDedRate"
    Me.lblDedRate.Size = New System.Drawing.Size(172, 16)
    Me.lblDedRate.TabIndex = 29
    Me.lblDedRate.Text = "Deduction Rate"
    '
    'lstDedRate
    '
    Me.lstDedRate.Location = New System.Drawing.Point(556, 288)
    Me.lstDedRate.Name = "lstDedRate"
    Me.lstDedRate.Size = New System.Drawing.Size(176, 134)
    Me.lstDedRate.TabIndex = 30
    '
    'lblDed
    '
    Me.lblDed.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.lblDed.Location = New System.Drawing.Point(380, 272)
    Me.lblDed.Name = "lblDed"
    Me.lblDed.Size = New System.Drawing.Size(172, 16)
    Me.lblDed.TabIndex = 27
    Me.lblDed.Text = "Deductions:"
    '
    'lstDed
    '
    Me.lstDed.Location = New System.Drawing.Point(376, 288)
    Me.lstDed.Name = "lstDed"
    Me.lstDed.Size = New System.Drawing.Size(176, 134)
    Me.lstDed.TabIndex = 28
    '
    'lblIncRate
    '
    Me.lblIncRate.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.lblIncRate.Location = New System.Drawing.Point(200, 104)
    Me.lblIncRate.Name = "lblIncRate"
    Me.lblIncRate.Size = New System.Drawing.Size(172, 16)
    Me.lblIncRate.TabIndex = 17
    Me.lblIncRate.Text = "Income Rate"
    '
    'lstIncRate
    '
    Me.lstIncRate.Location = New System.Drawing.Point(196, 120)
    Me.lstIncRate.Name = "lstIncRate"
    Me.lstIncRate.Size = New System.Drawing.Size(176, 134)
    Me.lstIncRate.TabIndex = 18
    '
    'lblInc
    '
    Me.lblInc.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.lblInc.Location = New System.Drawing.Point(20, 104)
    Me.lblInc.Name = "lblInc"
    Me.lblInc.Size = New System.Drawing.Size(172, 16)
    Me.lblInc.TabIndex = 15
    Me.lblInc.Text = "Incomes:"
    '
    'lstInc
    '
    Me.lstInc.Location = New System.Drawing.Point(16, 120)
    Me.lstInc.Name = "lstInc"
    Me.lstInc.Size = New System.Drawing.Size(176, 134)
    Me.lstInc.TabIndex = 16
    '
    'lnkRpLayout
    '
    Me.lnkRpLayout.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.lnkRpLayout.Location = New System.Drawing.Point(16, 444)
    Me.lnkRpLayout.Name = "lnkRpLayout"
    Me.lnkRpLayout.Size = New System.Drawing.Size(108, 16)
    Me.lnkRpLayout.TabIndex = 35
    Me.lnkRpLayout.TabStop = True
    Me.lnkRpLayout.Text = "Report Layout"
    '
    'frmPyBatchSet
    '
    Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.ClientSize = New System.Drawing.Size(750, 480)
    Me.Controls.Add(Me.lnkRpLayout)
    Me.Controls.Add(Me.lblTaxRate)
    Me.Controls.Add(Me.lstTaxRate)
    Me.Controls.Add(Me.lblTax)
    Me.Controls.Add(Me.lstTax)
    Me.Controls.Add(Me.lblLvUsed)
    Me.Controls.Add(Me.lstLvUsed)
    Me.Controls.Add(Me.lblLvEarn)
    Me.Controls.Add(Me.lstLvEarn)
    Me.Controls.Add(Me.lblDedRate)
    Me.Controls.Add(Me.lstDedRate)
    Me.Controls.Add(Me.lblDed)
    Me.Controls.Add(Me.lstDed)
    Me.Controls.Add(Me.lblIncRate)
    Me.Controls.Add(Me.lstIncRate)
    Me.Controls.Add(Me.lblInc)
    Me.Controls.Add(Me.lstInc)
    Me.Controls.Add(Me.nudColumns)
    Me.Controls.Add(Me.lblColumns)
    Me.Controls.Add(Me.ColumnDrop11)
    Me.Controls.Add(Me.ColumnDrop10)
    Me.Controls.Add(Me.ColumnDrop9)
    Me.Controls.Add(Me.ColumnDrop8)
    Me.Controls.Add(Me.ColumnDrop7)
    Me.Controls.Add(Me.ColumnDrop6)
    Me.Controls.Add(Me.ColumnDrop5)
    Me.Controls.Add(Me.ColumnDrop4)
    Me.Controls.Add(Me.ColumnDrop3)
    Me.Controls.Add(Me.ColumnDrop2)
    Me.Controls.Add(Me.ColumnDrop1)
    Me.Controls.Add(Me.lblHeading)
    Me.Controls.Add(Me.ColumnDrop0)
    Me.Controls.Add(Me.btnHelp)
    Me.Controls.Add(Me.btnCancel)
    Me.Controls.Add(Me.btnClear)
    Me.Controls.Add(Me.btnOK)
    Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
    Me.Name = "frmPyBatchSet"
    Me.ShowInTaskbar = False
    Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
    Me.Text = " Payroll Batch Mode Setup"
    CType(Me.nudColumns, System.ComponentModel.ISupportInitialize).EndInit()
    Me.ResumeLayout(False)
    Me.PerformLayout()

  End Sub
#End Region

End Class

End Namespace
