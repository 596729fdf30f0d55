Namespace RenbeTix
Partial Class frmEmWorksheetSet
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

    Friend WithEvents ColumnBox0 As RenbeTix.Controls.DropBox
    Friend WithEvents lblHeading As System.Windows.Forms.Label
    Friend WithEvents ColumnBox1 As RenbeTix.Controls.DropBox
    Friend WithEvents ColumnBox3 As RenbeTix.Controls.DropBox
    Friend WithEvents ColumnBox4 As RenbeTix.Controls.DropBox
    Friend WithEvents lstInc As System.Windows.Forms.ListBox
    Friend WithEvents lblInc As System.Windows.Forms.Label
    Friend WithEvents nudColumns As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblColumns As System.Windows.Forms.Label
    Friend WithEvents lblIncRates As System.Windows.Forms.Label
    Friend WithEvents lstIncRate As System.Windows.Forms.ListBox
    Friend WithEvents lblDedRate As System.Windows.Forms.Label
    Friend WithEvents lstDedRate As System.Windows.Forms.ListBox
    Friend WithEvents lblDed As System.Windows.Forms.Label
    Friend WithEvents lstDed As System.Windows.Forms.ListBox
    Friend WithEvents lblOtherRate As System.Windows.Forms.Label
    Friend WithEvents lstOtherRate As System.Windows.Forms.ListBox
    Friend WithEvents lblOther As System.Windows.Forms.Label
    Friend WithEvents lstOther As System.Windows.Forms.ListBox
    Friend WithEvents lblLvRate As System.Windows.Forms.Label
    Friend WithEvents lstLvRate As System.Windows.Forms.ListBox
    Friend WithEvents lblLv As System.Windows.Forms.Label
    Friend WithEvents lstLv As System.Windows.Forms.ListBox
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnClear As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents ColumnBox2 As RenbeTix.Controls.DropBox
    Friend WithEvents ColumnBox5 As RenbeTix.Controls.DropBox
    Friend WithEvents ColumnBox11 As RenbeTix.Controls.DropBox
    Friend WithEvents ColumnBox10 As RenbeTix.Controls.DropBox
    Friend WithEvents ColumnBox9 As RenbeTix.Controls.DropBox
    Friend WithEvents ColumnBox8 As RenbeTix.Controls.DropBox
    Friend WithEvents ColumnBox7 As RenbeTix.Controls.DropBox
    Friend WithEvents ColumnBox6 As RenbeTix.Controls.DropBox
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim RpItem7 As RenbeTix.Support.clsRpItem = New RenbeTix.Support.clsRpItem
        Dim RpItem1 As RenbeTix.Support.clsRpItem = New RenbeTix.Support.clsRpItem
        Dim RpItem2 As RenbeTix.Support.clsRpItem = New RenbeTix.Support.clsRpItem
        Dim RpItem3 As RenbeTix.Support.clsRpItem = New RenbeTix.Support.clsRpItem
        Dim RpItem4 As RenbeTix.Support.clsRpItem = New RenbeTix.Support.clsRpItem
        Dim RpItem5 As RenbeTix.Support.clsRpItem = New RenbeTix.Support.clsRpItem
        Dim RpItem6 As RenbeTix.Support.clsRpItem = New RenbeTix.Support.clsRpItem
        Dim RpItem8 As RenbeTix.Support.clsRpItem = New RenbeTix.Support.clsRpItem
        Dim RpItem9 As RenbeTix.Support.clsRpItem = New RenbeTix.Support.clsRpItem
        Dim RpItem10 As RenbeTix.Support.clsRpItem = New RenbeTix.Support.clsRpItem
        Dim RpItem11 As RenbeTix.Support.clsRpItem = New RenbeTix.Support.clsRpItem
        Dim RpItem12 As RenbeTix.Support.clsRpItem = New RenbeTix.Support.clsRpItem
        Me.ColumnBox0 = New RenbeTix.Controls.DropBox
        Me.lblHeading = New System.Windows.Forms.Label
        Me.ColumnBox1 = New RenbeTix.Controls.DropBox
        Me.ColumnBox2 = New RenbeTix.Controls.DropBox
        Me.ColumnBox3 = New RenbeTix.Controls.DropBox
        Me.ColumnBox4 = New RenbeTix.Controls.DropBox
        Me.ColumnBox5 = New RenbeTix.Controls.DropBox
        Me.ColumnBox11 = New RenbeTix.Controls.DropBox
        Me.ColumnBox10 = New RenbeTix.Controls.DropBox
        Me.ColumnBox9 = New RenbeTix.Controls.DropBox
        Me.ColumnBox8 = New RenbeTix.Controls.DropBox
        Me.ColumnBox7 = New RenbeTix.Controls.DropBox
        Me.ColumnBox6 = New RenbeTix.Controls.DropBox
        Me.lstInc = New System.Windows.Forms.ListBox
        Me.lblInc = New System.Windows.Forms.Label
        Me.nudColumns = New System.Windows.Forms.NumericUpDown
        Me.lblColumns = New System.Windows.Forms.Label
        Me.lblIncRates = New System.Windows.Forms.Label
        Me.lstIncRate = New System.Windows.Forms.ListBox
        Me.lblDedRate = New System.Windows.Forms.Label
        Me.lstDedRate = New System.Windows.Forms.ListBox
        Me.lblDed = New System.Windows.Forms.Label
        Me.lstDed = New System.Windows.Forms.ListBox
        Me.lblOtherRate = New System.Windows.Forms.Label
        Me.lstOtherRate = New System.Windows.Forms.ListBox
        Me.lblOther = New System.Windows.Forms.Label
        Me.lstOther = New System.Windows.Forms.ListBox
        Me.lblLvRate = New System.Windows.Forms.Label
        Me.lstLvRate = New System.Windows.Forms.ListBox
        Me.lblLv = New System.Windows.Forms.Label
        Me.lstLv = New System.Windows.Forms.ListBox
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnClear = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnHelp = New System.Windows.Forms.Button
        CType(Me.nudColumns, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ColumnBox0
        '
        Me.ColumnBox0.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ColumnBox0.ColNumber = 0
        Me.ColumnBox0.LinNumber = 0
        Me.ColumnBox0.Location = New System.Drawing.Point(16, 52)
        Me.ColumnBox0.Multiline = True
        Me.ColumnBox0.Name = "ColumnBox0"
        RpItem7.Abbreviation = ""
        RpItem7.ColNumber = 0
        RpItem7.Family = CType(0, RenbeTix.Support.cEnum.RpItemFamily)
        RpItem7.Id = 0
        RpItem7.IdItem = 0
        RpItem7.Index = 0
        RpItem7.LinNumber = 0
        RpItem7.RpIdentifier = CType(0, RenbeTix.Support.cEnum.RpIdentifier)
        RpItem7.Status = CType(6, RenbeTix.Support.cEnum.Status)
        RpItem7.Title = ""
        Me.ColumnBox0.RpItem = RpItem7
        Me.ColumnBox0.Size = New System.Drawing.Size(58, 36)
        Me.ColumnBox0.TabIndex = 1
        Me.ColumnBox0.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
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
        'ColumnBox1
        '
        Me.ColumnBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ColumnBox1.ColNumber = 1
        Me.ColumnBox1.LinNumber = 0
        Me.ColumnBox1.Location = New System.Drawing.Point(76, 52)
        Me.ColumnBox1.Multiline = True
        Me.ColumnBox1.Name = "ColumnBox1"
        RpItem1.Abbreviation = ""
        RpItem1.ColNumber = 0
        RpItem1.Family = CType(0, RenbeTix.Support.cEnum.RpItemFamily)
        RpItem1.Id = 0
        RpItem1.IdItem = 0
        RpItem1.Index = 0
        RpItem1.LinNumber = 0
        RpItem1.RpIdentifier = CType(0, RenbeTix.Support.cEnum.RpIdentifier)
        RpItem1.Status = CType(6, RenbeTix.Support.cEnum.Status)
        RpItem1.Title = ""
        Me.ColumnBox1.RpItem = RpItem1
        Me.ColumnBox1.Size = New System.Drawing.Size(58, 36)
        Me.ColumnBox1.TabIndex = 2
        Me.ColumnBox1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'ColumnBox2
        '
        Me.ColumnBox2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ColumnBox2.ColNumber = 2
        Me.ColumnBox2.LinNumber = 0
        Me.ColumnBox2.Location = New System.Drawing.Point(136, 52)
        Me.ColumnBox2.Multiline = True
        Me.ColumnBox2.Name = "ColumnBox2"
        RpItem2.Abbreviation = ""
        RpItem2.ColNumber = 0
        RpItem2.Family = CType(0, RenbeTix.Support.cEnum.RpItemFamily)
        RpItem2.Id = 0
        RpItem2.IdItem = 0
        RpItem2.Index = 0
        RpItem2.LinNumber = 0
        RpItem2.RpIdentifier = CType(0, RenbeTix.Support.cEnum.RpIdentifier)
        RpItem2.Status = CType(6, RenbeTix.Support.cEnum.Status)
        RpItem2.Title = ""
        Me.ColumnBox2.RpItem = RpItem2
        Me.ColumnBox2.Size = New System.Drawing.Size(58, 36)
        Me.ColumnBox2.TabIndex = 3
        Me.ColumnBox2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'ColumnBox3
        '
        Me.ColumnBox3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ColumnBox3.ColNumber = 3
        Me.ColumnBox3.LinNumber = 0
        Me.ColumnBox3.Location = New System.Drawing.Point(196, 52)
        Me.ColumnBox3.Multiline = True
        Me.ColumnBox3.Name = "ColumnBox3"
        RpItem3.Abbreviation = ""
        RpItem3.ColNumber = 0
        RpItem3.Family = CType(0, RenbeTix.Support.cEnum.RpItemFamily)
        RpItem3.Id = 0
        RpItem3.IdItem = 0
        RpItem3.Index = 0
        RpItem3.LinNumber = 0
        RpItem3.RpIdentifier = CType(0, RenbeTix.Support.cEnum.RpIdentifier)
        RpItem3.Status = CType(6, RenbeTix.Support.cEnum.Status)
        RpItem3.Title = ""
        Me.ColumnBox3.RpItem = RpItem3
        Me.ColumnBox3.Size = New System.Drawing.Size(58, 36)
        Me.ColumnBox3.TabIndex = 4
        Me.ColumnBox3.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'ColumnBox4
        '
        Me.ColumnBox4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ColumnBox4.ColNumber = 4
        Me.ColumnBox4.LinNumber = 0
        Me.ColumnBox4.Location = New System.Drawing.Point(256, 52)
        Me.ColumnBox4.Multiline = True
        Me.ColumnBox4.Name = "ColumnBox4"
        RpItem4.Abbreviation = ""
        RpItem4.ColNumber = 0
        RpItem4.Family = CType(0, RenbeTix.Support.cEnum.RpItemFamily)
        RpItem4.Id = 0
        RpItem4.IdItem = 0
        RpItem4.Index = 0
        RpItem4.LinNumber = 0
        RpItem4.RpIdentifier = CType(0, RenbeTix.Support.cEnum.RpIdentifier)
        RpItem4.Status = CType(6, RenbeTix.Support.cEnum.Status)
        RpItem4.Title = ""
        Me.ColumnBox4.RpItem = RpItem4
        Me.ColumnBox4.Size = New System.Drawing.Size(58, 36)
        Me.ColumnBox4.TabIndex = 5
        Me.ColumnBox4.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'ColumnBox5
        '
        Me.ColumnBox5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ColumnBox5.ColNumber = 5
        Me.ColumnBox5.LinNumber = 0
        Me.ColumnBox5.Location = New System.Drawing.Point(316, 52)
        Me.ColumnBox5.Multiline = True
        Me.ColumnBox5.Name = "ColumnBox5"
        RpItem5.Abbreviation = ""
        RpItem5.ColNumber = 0
        RpItem5.Family = CType(0, RenbeTix.Support.cEnum.RpItemFamily)
        RpItem5.Id = 0
        RpItem5.IdItem = 0
        RpItem5.Index = 0
        RpItem5.LinNumber = 0
        RpItem5.RpIdentifier = CType(0, RenbeTix.Support.cEnum.RpIdentifier)
        RpItem5.Status = CType(6, RenbeTix.Support.cEnum.Status)
        RpItem5.Title = ""
        Me.ColumnBox5.RpItem = RpItem5
        Me.ColumnBox5.Size = New System.Drawing.Size(58, 36)
        Me.ColumnBox5.TabIndex = 6
        Me.ColumnBox5.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'ColumnBox11
        '
        Me.ColumnBox11.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ColumnBox11.ColNumber = 11
        Me.ColumnBox11.LinNumber = 0
        Me.ColumnBox11.Location = New System.Drawing.Point(676, 52)
        Me.ColumnBox11.Multiline = True
        Me.ColumnBox11.Name = "ColumnBox11"
        RpItem6.Abbreviation = ""
        RpItem6.ColNumber = 0
        RpItem6.Family = CType(0, RenbeTix.Support.cEnum.RpItemFamily)
        RpItem6.Id = 0
        RpItem6.IdItem = 0
        RpItem6.Index = 0
        RpItem6.LinNumber = 0
        RpItem6.RpIdentifier = CType(0, RenbeTix.Support.cEnum.RpIdentifier)
        RpItem6.Status = CType(6, RenbeTix.Support.cEnum.Status)
        RpItem6.Title = ""
        Me.ColumnBox11.RpItem = RpItem6
        Me.ColumnBox11.Size = New System.Drawing.Size(58, 36)
        Me.ColumnBox11.TabIndex = 12
        Me.ColumnBox11.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'ColumnBox10
        '
        Me.ColumnBox10.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ColumnBox10.ColNumber = 10
        Me.ColumnBox10.LinNumber = 0
        Me.ColumnBox10.Location = New System.Drawing.Point(616, 52)
        Me.ColumnBox10.Multiline = True
        Me.ColumnBox10.Name = "ColumnBox10"
        RpItem8.Abbreviation = ""
        RpItem8.ColNumber = 0
        RpItem8.Family = CType(0, RenbeTix.Support.cEnum.RpItemFamily)
        RpItem8.Id = 0
        RpItem8.IdItem = 0
        RpItem8.Index = 0
        RpItem8.LinNumber = 0
        RpItem8.RpIdentifier = CType(0, RenbeTix.Support.cEnum.RpIdentifier)
        RpItem8.Status = CType(6, RenbeTix.Support.cEnum.Status)
        RpItem8.Title = ""
        Me.ColumnBox10.RpItem = RpItem8
        Me.ColumnBox10.Size = New System.Drawing.Size(58, 36)
        Me.ColumnBox10.TabIndex = 11
        Me.ColumnBox10.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'ColumnBox9
        '
        Me.ColumnBox9.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ColumnBox9.ColNumber = 9
        Me.ColumnBox9.LinNumber = 0
        Me.ColumnBox9.Location = New System.Drawing.Point(556, 52)
        Me.ColumnBox9.Multiline = True
        Me.ColumnBox9.Name = "ColumnBox9"
        RpItem9.Abbreviation = ""
        RpItem9.ColNumber = 0
        RpItem9.Family = CType(0, RenbeTix.Support.cEnum.RpItemFamily)
        RpItem9.Id = 0
        RpItem9.IdItem = 0
        RpItem9.Index = 0
        RpItem9.LinNumber = 0
        RpItem9.RpIdentifier = CType(0, RenbeTix.Support.cEnum.RpIdentifier)
        RpItem9.Status = CType(6, RenbeTix.Support.cEnum.Status)
        RpItem9.Title = ""
        Me.ColumnBox9.RpItem = RpItem9
        Me.ColumnBox9.Size = New System.Drawing.Size(58, 36)
        Me.ColumnBox9.TabIndex = 10
        Me.ColumnBox9.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'ColumnBox8
        '
        Me.ColumnBox8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ColumnBox8.ColNumber = 8
        Me.ColumnBox8.LinNumber = 0
        Me.ColumnBox8.Location = New System.Drawing.Point(496, 52)
        Me.ColumnBox8.Multiline = True
        Me.ColumnBox8.Name = "ColumnBox8"
        RpItem10.Abbreviation = ""
        RpItem10.ColNumber = 0
        RpItem10.Family = CType(0, RenbeTix.Support.cEnum.RpItemFamily)
        RpItem10.Id = 0
        RpItem10.IdItem = 0
        RpItem10.Index = 0
        RpItem10.LinNumber = 0
        RpItem10.RpIdentifier = CType(0, RenbeTix.Support.cEnum.RpIdentifier)
        RpItem10.Status = CType(6, RenbeTix.Support.cEnum.Status)
        RpItem10.Title = ""
        Me.ColumnBox8.RpItem = RpItem10
        Me.ColumnBox8.Size = New System.Drawing.Size(58, 36)
        Me.ColumnBox8.TabIndex = 9
        Me.ColumnBox8.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'ColumnBox7
        '
        Me.ColumnBox7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ColumnBox7.ColNumber = 7
        Me.ColumnBox7.LinNumber = 0
        Me.ColumnBox7.Location = New System.Drawing.Point(436, 52)
        Me.ColumnBox7.Multiline = True
        Me.ColumnBox7.Name = "ColumnBox7"
        RpItem11.Abbreviation = ""
        RpItem11.ColNumber = 0
        RpItem11.Family = CType(0, RenbeTix.Support.cEnum.RpItemFamily)
        RpItem11.Id = 0
        RpItem11.IdItem = 0
        RpItem11.Index = 0
        RpItem11.LinNumber = 0
        RpItem11.RpIdentifier = CType(0, RenbeTix.Support.cEnum.RpIdentifier)
        RpItem11.Status = CType(6, RenbeTix.Support.cEnum.Status)
        RpItem11.Title = ""
        Me.ColumnBox7.RpItem = RpItem11
        Me.ColumnBox7.Size = New System.Drawing.Size(58, 36)
        Me.ColumnBox7.TabIndex = 8
        Me.ColumnBox7.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'ColumnBox6
        '
        Me.ColumnBox6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ColumnBox6.ColNumber = 6
        Me.ColumnBox6.LinNumber = 0
        Me.ColumnBox6.Location = New System.Drawing.Point(376, 52)
        Me.ColumnBox6.Multiline = True
        Me.ColumnBox6.Name = "ColumnBox6"
        RpItem12.Abbreviation = ""
        RpItem12.ColNumber = 0
        RpItem12.Family = CType(0, RenbeTix.Support.cEnum.RpItemFamily)
        RpItem12.Id = 0
        RpItem12.IdItem = 0
        RpItem12.Index = 0
        RpItem12.LinNumber = 0
        RpItem12.RpIdentifier = CType(0, RenbeTix.Support.cEnum.RpIdentifier)
        RpItem12.Status = CType(6, RenbeTix.Support.cEnum.Status)
        RpItem12.Title = ""
        Me.ColumnBox6.RpItem = RpItem12
        Me.ColumnBox6.Size = New System.Drawing.Size(58, 36)
        Me.ColumnBox6.TabIndex = 7
        Me.ColumnBox6.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lstInc
        '
        Me.lstInc.Location = New System.Drawing.Point(16, 120)
        Me.lstInc.Name = "lstInc"
        Me.lstInc.Size = New System.Drawing.Size(176, 134)
        Me.lstInc.TabIndex = 16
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
        'nudColumns
        '
        Me.nudColumns.Location = New System.Drawing.Point(688, 16)
        Me.nudColumns.Maximum = New Decimal(New Integer() {12, 0, 0, 0})
        Me.nudColumns.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudColumns.Name = "nudColumns"
        Me.nudColumns.Size = New System.Drawing.Size(48, 20)
        Me.nudColumns.TabIndex = 14
        Me.nudColumns.Value = New Decimal(New Integer() {6, 0, 0, 0})
        '
        'lblColumns
        '
        Me.lblColumns.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblColumns.Location = New System.Drawing.Point(584, 20)
        Me.lblColumns.Name = "lblColumns"
        Me.lblColumns.Size = New System.Drawing.Size(100, 16)
        Me.lblColumns.TabIndex = 13
        Me.lblColumns.Text = "Columns Per Page:"
        '
        'lblIncRates
        '
        Me.lblIncRates.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblIncRates.Location = New System.Drawing.Point(200, 104)
        Me.lblIncRates.Name = "lblIncRates"
        Me.lblIncRates.Size = New System.Drawing.Size(172, 16)
        Me.lblIncRates.TabIndex = 17
        Me.lblIncRates.Text = "Income Rates (Filled-In)"
        '
        'lstIncRate
        '
        Me.lstIncRate.Location = New System.Drawing.Point(196, 120)
        Me.lstIncRate.Name = "lstIncRate"
        Me.lstIncRate.Size = New System.Drawing.Size(176, 134)
        Me.lstIncRate.TabIndex = 18
        '
        'lblDedRate
        '
        Me.lblDedRate.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblDedRate.Location = New System.Drawing.Point(560, 104)
        Me.lblDedRate.Name = "lblDedRate"
        Me.lblDedRate.Size = New System.Drawing.Size(172, 16)
        Me.lblDedRate.TabIndex = 21
        Me.lblDedRate.Text = "Deduction Rates (Filled-In)"
        '
        'lstDedRate
        '
        Me.lstDedRate.Location = New System.Drawing.Point(556, 120)
        Me.lstDedRate.Name = "lstDedRate"
        Me.lstDedRate.Size = New System.Drawing.Size(176, 134)
        Me.lstDedRate.TabIndex = 22
        '
        'lblDed
        '
        Me.lblDed.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblDed.Location = New System.Drawing.Point(380, 104)
        Me.lblDed.Name = "lblDed"
        Me.lblDed.Size = New System.Drawing.Size(172, 16)
        Me.lblDed.TabIndex = 19
        Me.lblDed.Text = "Deductions:"
        '
        'lstDed
        '
        Me.lstDed.Location = New System.Drawing.Point(376, 120)
        Me.lstDed.Name = "lstDed"
        Me.lstDed.Size = New System.Drawing.Size(176, 134)
        Me.lstDed.TabIndex = 20
        '
        'lblOtherRate
        '
        Me.lblOtherRate.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblOtherRate.Location = New System.Drawing.Point(560, 272)
        Me.lblOtherRate.Name = "lblOtherRate"
        Me.lblOtherRate.Size = New System.Drawing.Size(172, 16)
        Me.lblOtherRate.TabIndex = 29
        Me.lblOtherRate.Text = "Other (Filled-In):"
        '
        'lstOtherRate
        '
        Me.lstOtherRate.Location = New System.Drawing.Point(556, 288)
        Me.lstOtherRate.Name = "lstOtherRate"
        Me.lstOtherRate.Size = New System.Drawing.Size(176, 134)
        Me.lstOtherRate.TabIndex = 30
        '
        'lblOther
        '
        Me.lblOther.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblOther.Location = New System.Drawing.Point(380, 272)
        Me.lblOther.Name = "lblOther"
        Me.lblOther.Size = New System.Drawing.Size(172, 16)
        Me.lblOther.TabIndex = 27
        Me.lblOther.Text = "Other:"
        '
        'lstOther
        '
        Me.lstOther.Location = New System.Drawing.Point(376, 288)
        Me.lstOther.Name = "lstOther"
        Me.lstOther.Size = New System.Drawing.Size(176, 134)
        Me.lstOther.TabIndex = 28
        '
        'lblLvRate
        '
        Me.lblLvRate.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblLvRate.Location = New System.Drawing.Point(200, 272)
        Me.lblLvRate.Name = "lblLvRate"
        Me.lblLvRate.Size = New System.Drawing.Size(172, 16)
        Me.lblLvRate.TabIndex = 25
        Me.lblLvRate.Text = "Leave Rates (Filled-In)"
        '
        'lstLvRate
        '
        Me.lstLvRate.Location = New System.Drawing.Point(196, 288)
        Me.lstLvRate.Name = "lstLvRate"
        Me.lstLvRate.Size = New System.Drawing.Size(176, 134)
        Me.lstLvRate.TabIndex = 26
        '
        'lblLv
        '
        Me.lblLv.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblLv.Location = New System.Drawing.Point(20, 272)
        Me.lblLv.Name = "lblLv"
        Me.lblLv.Size = New System.Drawing.Size(172, 16)
        Me.lblLv.TabIndex = 23
        Me.lblLv.Text = "Leave:"
        '
        'lstLv
        '
        Me.lstLv.Location = New System.Drawing.Point(16, 288)
        Me.lstLv.Name = "lstLv"
        Me.lstLv.Size = New System.Drawing.Size(176, 134)
        Me.lstLv.TabIndex = 24
        '
        'btnOK
        '
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOK.Location = New System.Drawing.Point(324, 444)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(96, 24)
        Me.btnOK.TabIndex = 32
        Me.btnOK.Text = "OK"
        '
        'btnClear
        '
        Me.btnClear.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnClear.Location = New System.Drawing.Point(428, 444)
        Me.btnClear.Name = "btnClear"
        Me.btnClear.Size = New System.Drawing.Size(96, 24)
        Me.btnClear.TabIndex = 33
        Me.btnClear.Text = "Clear"
        '
        'btnCancel
        '
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(532, 444)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(96, 24)
        Me.btnCancel.TabIndex = 34
        Me.btnCancel.Text = "Cancel"
        '
        'btnHelp
        '
        Me.btnHelp.CausesValidation = False
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnHelp.Location = New System.Drawing.Point(636, 444)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(96, 24)
        Me.btnHelp.TabIndex = 35
        Me.btnHelp.Text = "Help"
        '
        'frmEmWorksheetSet
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(758, 488)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnClear)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.lblOtherRate)
        Me.Controls.Add(Me.lstOtherRate)
        Me.Controls.Add(Me.lblOther)
        Me.Controls.Add(Me.lstOther)
        Me.Controls.Add(Me.lblLvRate)
        Me.Controls.Add(Me.lstLvRate)
        Me.Controls.Add(Me.lblLv)
        Me.Controls.Add(Me.lstLv)
        Me.Controls.Add(Me.lblDedRate)
        Me.Controls.Add(Me.lstDedRate)
        Me.Controls.Add(Me.lblDed)
        Me.Controls.Add(Me.lstDed)
        Me.Controls.Add(Me.lblIncRates)
        Me.Controls.Add(Me.lstIncRate)
        Me.Controls.Add(Me.nudColumns)
        Me.Controls.Add(Me.lblColumns)
        Me.Controls.Add(Me.lblInc)
        Me.Controls.Add(Me.lstInc)
        Me.Controls.Add(Me.ColumnBox11)
        Me.Controls.Add(Me.ColumnBox10)
        Me.Controls.Add(Me.ColumnBox9)
        Me.Controls.Add(Me.ColumnBox8)
        Me.Controls.Add(Me.ColumnBox7)
        Me.Controls.Add(Me.ColumnBox6)
        Me.Controls.Add(Me.ColumnBox5)
        Me.Controls.Add(Me.ColumnBox4)
        Me.Controls.Add(Me.ColumnBox3)
        Me.Controls.Add(Me.ColumnBox2)
        Me.Controls.Add(Me.ColumnBox1)
        Me.Controls.Add(Me.lblHeading)
        Me.Controls.Add(Me.ColumnBox0)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmEmWorksheetSet"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = " Employee Worksheet Setup"
        CType(Me.nudColumns, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
End Namespace
