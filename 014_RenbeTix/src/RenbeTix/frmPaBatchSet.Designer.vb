Imports RenbeTix.Support.cEnum

Namespace RenbeTix

Partial Class frmPaBatchSet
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

    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnClear As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents nudColumns As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblColumns As System.Windows.Forms.Label
    Friend WithEvents _cellBox11 As RenbeTix.Controls.DropBox
    Friend WithEvents _cellBox10 As RenbeTix.Controls.DropBox
    Friend WithEvents _cellBox9 As RenbeTix.Controls.DropBox
    Friend WithEvents _cellBox8 As RenbeTix.Controls.DropBox
    Friend WithEvents _cellBox7 As RenbeTix.Controls.DropBox
    Friend WithEvents _cellBox6 As RenbeTix.Controls.DropBox
    Friend WithEvents _cellBox5 As RenbeTix.Controls.DropBox
    Friend WithEvents _cellBox4 As RenbeTix.Controls.DropBox
    Friend WithEvents _cellBox3 As RenbeTix.Controls.DropBox
    Friend WithEvents _cellBox2 As RenbeTix.Controls.DropBox
    Friend WithEvents _cellBox1 As RenbeTix.Controls.DropBox
    Friend WithEvents lblHeading As System.Windows.Forms.Label
    Friend WithEvents _cellBox0 As RenbeTix.Controls.DropBox
    Friend WithEvents lblDedRate As System.Windows.Forms.Label
    Friend WithEvents lstDedRate As System.Windows.Forms.ListBox
    Friend WithEvents lblDed As System.Windows.Forms.Label
    Friend WithEvents lstDed As System.Windows.Forms.ListBox
    Friend WithEvents lblTaxRate As System.Windows.Forms.Label
    Friend WithEvents lstTaxRate As System.Windows.Forms.ListBox
    Friend WithEvents lblTax As System.Windows.Forms.Label
    Friend WithEvents lstTax As System.Windows.Forms.ListBox
    Friend WithEvents lnkRpLayout As System.Windows.Forms.LinkLabel
    Friend WithEvents lblCmpRate As System.Windows.Forms.Label
    Friend WithEvents lstCmpRate As System.Windows.Forms.ListBox
    Friend WithEvents lblCmp As System.Windows.Forms.Label
    Friend WithEvents lstCmp As System.Windows.Forms.ListBox
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer. 
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim itm0 As New clsRpItem, itm1 As New clsRpItem, itm2 As New clsRpItem, itm3 As New clsRpItem, itm4 As New clsRpItem
        Dim itm5 As New clsRpItem, itm6 As New clsRpItem, itm7 As New clsRpItem, itm8 As New clsRpItem, itm9 As New clsRpItem
        Dim itm10 As New clsRpItem, itm11 As New clsRpItem
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnClear = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnHelp = New System.Windows.Forms.Button
        Me.nudColumns = New System.Windows.Forms.NumericUpDown
        Me.lblColumns = New System.Windows.Forms.Label
        Me._cellBox11 = New RenbeTix.Controls.DropBox
        Me._cellBox10 = New RenbeTix.Controls.DropBox
        Me._cellBox9 = New RenbeTix.Controls.DropBox
        Me._cellBox8 = New RenbeTix.Controls.DropBox
        Me._cellBox7 = New RenbeTix.Controls.DropBox
        Me._cellBox6 = New RenbeTix.Controls.DropBox
        Me._cellBox5 = New RenbeTix.Controls.DropBox
        Me._cellBox4 = New RenbeTix.Controls.DropBox
        Me._cellBox3 = New RenbeTix.Controls.DropBox
        Me._cellBox2 = New RenbeTix.Controls.DropBox
        Me._cellBox1 = New RenbeTix.Controls.DropBox
        Me.lblHeading = New System.Windows.Forms.Label
        Me._cellBox0 = New RenbeTix.Controls.DropBox
        Me.lblTaxRate = New System.Windows.Forms.Label
        Me.lstTaxRate = New System.Windows.Forms.ListBox
        Me.lblTax = New System.Windows.Forms.Label
        Me.lstTax = New System.Windows.Forms.ListBox
        Me.lblDedRate = New System.Windows.Forms.Label
        Me.lstDedRate = New System.Windows.Forms.ListBox
        Me.lblDed = New System.Windows.Forms.Label
        Me.lstDed = New System.Windows.Forms.ListBox
        Me.lblCmpRate = New System.Windows.Forms.Label
        Me.lstCmpRate = New System.Windows.Forms.ListBox
        Me.lblCmp = New System.Windows.Forms.Label
        Me.lstCmp = New System.Windows.Forms.ListBox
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
        Me.nudColumns.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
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
        '_cellBox11
        '
        Me._cellBox11.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._cellBox11.ColNumber = 11
        Me._cellBox11.LinNumber = 0
        Me._cellBox11.Location = New System.Drawing.Point(676, 52)
        Me._cellBox11.Multiline = True
        Me._cellBox11.Name = "_cellBox11"
        itm0.Abbreviation = ""
        itm0.ColNumber = 0
        itm0.Family = RenbeTix.Support.cEnum.RpItemFamily.None
        itm0.Id = 0
        itm0.IdItem = 0
        itm0.Index = 0
        itm0.LinNumber = 0
        itm0.RpIdentifier = RenbeTix.Support.cEnum.RpIdentifier.None
        itm0.Status = RenbeTix.Support.cEnum.Status.Pending
        itm0.Title = ""
        Me._cellBox11.RpItem = itm0
        Me._cellBox11.Size = New System.Drawing.Size(58, 36)
        Me._cellBox11.TabIndex = 14
        Me._cellBox11.TabStop = False
        Me._cellBox11.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        '_cellBox10
        '
        Me._cellBox10.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._cellBox10.ColNumber = 10
        Me._cellBox10.LinNumber = 0
        Me._cellBox10.Location = New System.Drawing.Point(616, 52)
        Me._cellBox10.Multiline = True
        Me._cellBox10.Name = "_cellBox10"
        itm1.Abbreviation = ""
        itm1.ColNumber = 0
        itm1.Family = RenbeTix.Support.cEnum.RpItemFamily.None
        itm1.Id = 0
        itm1.IdItem = 0
        itm1.Index = 0
        itm1.LinNumber = 0
        itm1.RpIdentifier = RenbeTix.Support.cEnum.RpIdentifier.None
        itm1.Status = RenbeTix.Support.cEnum.Status.Pending
        itm1.Title = ""
        Me._cellBox10.RpItem = itm1
        Me._cellBox10.Size = New System.Drawing.Size(58, 36)
        Me._cellBox10.TabIndex = 13
        Me._cellBox10.TabStop = False
        Me._cellBox10.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        '_cellBox9
        '
        Me._cellBox9.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._cellBox9.ColNumber = 9
        Me._cellBox9.LinNumber = 0
        Me._cellBox9.Location = New System.Drawing.Point(556, 52)
        Me._cellBox9.Multiline = True
        Me._cellBox9.Name = "_cellBox9"
        itm2.Abbreviation = ""
        itm2.ColNumber = 0
        itm2.Family = RenbeTix.Support.cEnum.RpItemFamily.None
        itm2.Id = 0
        itm2.IdItem = 0
        itm2.Index = 0
        itm2.LinNumber = 0
        itm2.RpIdentifier = RenbeTix.Support.cEnum.RpIdentifier.None
        itm2.Status = RenbeTix.Support.cEnum.Status.Pending
        itm2.Title = ""
        Me._cellBox9.RpItem = itm2
        Me._cellBox9.Size = New System.Drawing.Size(58, 36)
        Me._cellBox9.TabIndex = 12
        Me._cellBox9.TabStop = False
        Me._cellBox9.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        '_cellBox8
        '
        Me._cellBox8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._cellBox8.ColNumber = 8
        Me._cellBox8.LinNumber = 0
        Me._cellBox8.Location = New System.Drawing.Point(496, 52)
        Me._cellBox8.Multiline = True
        Me._cellBox8.Name = "_cellBox8"
        itm3.Abbreviation = ""
        itm3.ColNumber = 0
        itm3.Family = RenbeTix.Support.cEnum.RpItemFamily.None
        itm3.Id = 0
        itm3.IdItem = 0
        itm3.Index = 0
        itm3.LinNumber = 0
        itm3.RpIdentifier = RenbeTix.Support.cEnum.RpIdentifier.None
        itm3.Status = RenbeTix.Support.cEnum.Status.Pending
        itm3.Title = ""
        Me._cellBox8.RpItem = itm3
        Me._cellBox8.Size = New System.Drawing.Size(58, 36)
        Me._cellBox8.TabIndex = 11
        Me._cellBox8.TabStop = False
        Me._cellBox8.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        '_cellBox7
        '
        Me._cellBox7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._cellBox7.ColNumber = 7
        Me._cellBox7.LinNumber = 0
        Me._cellBox7.Location = New System.Drawing.Point(436, 52)
        Me._cellBox7.Multiline = True
        Me._cellBox7.Name = "_cellBox7"
        itm4.Abbreviation = ""
        itm4.ColNumber = 0
        itm4.Family = RenbeTix.Support.cEnum.RpItemFamily.None
        itm4.Id = 0
        itm4.IdItem = 0
        itm4.Index = 0
        itm4.LinNumber = 0
        itm4.RpIdentifier = RenbeTix.Support.cEnum.RpIdentifier.None
        itm4.Status = RenbeTix.Support.cEnum.Status.Pending
        itm4.Title = ""
        Me._cellBox7.RpItem = itm4
        Me._cellBox7.Size = New System.Drawing.Size(58, 36)
        Me._cellBox7.TabIndex = 10
        Me._cellBox7.TabStop = False
        Me._cellBox7.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        '_cellBox6
        '
        Me._cellBox6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._cellBox6.ColNumber = 6
        Me._cellBox6.LinNumber = 0
        Me._cellBox6.Location = New System.Drawing.Point(376, 52)
        Me._cellBox6.Multiline = True
        Me._cellBox6.Name = "_cellBox6"
        itm5.Abbreviation = ""
        itm5.ColNumber = 0
        itm5.Family = RenbeTix.Support.cEnum.RpItemFamily.None
        itm5.Id = 0
        itm5.IdItem = 0
        itm5.Index = 0
        itm5.LinNumber = 0
        itm5.RpIdentifier = RenbeTix.Support.cEnum.RpIdentifier.None
        itm5.Status = RenbeTix.Support.cEnum.Status.Pending
        itm5.Title = ""
        Me._cellBox6.RpItem = itm5
        Me._cellBox6.Size = New System.Drawing.Size(58, 36)
        Me._cellBox6.TabIndex = 9
        Me._cellBox6.TabStop = False
        Me._cellBox6.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        '_cellBox5
        '
        Me._cellBox5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._cellBox5.ColNumber = 5
        Me._cellBox5.LinNumber = 0
        Me._cellBox5.Location = New System.Drawing.Point(316, 52)
        Me._cellBox5.Multiline = True
        Me._cellBox5.Name = "_cellBox5"
        itm6.Abbreviation = ""
        itm6.ColNumber = 0
        itm6.Family = RenbeTix.Support.cEnum.RpItemFamily.None
        itm6.Id = 0
        itm6.IdItem = 0
        itm6.Index = 0
        itm6.LinNumber = 0
        itm6.RpIdentifier = RenbeTix.Support.cEnum.RpIdentifier.None
        itm6.Status = RenbeTix.Support.cEnum.Status.Pending
        itm6.Title = ""
        Me._cellBox5.RpItem = itm6
        Me._cellBox5.Size = New System.Drawing.Size(58, 36)
        Me._cellBox5.TabIndex = 8
        Me._cellBox5.TabStop = False
        Me._cellBox5.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        '_cellBox4
        '
        Me._cellBox4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._cellBox4.ColNumber = 4
        Me._cellBox4.LinNumber = 0
        Me._cellBox4.Location = New System.Drawing.Point(256, 52)
        Me._cellBox4.Multiline = True
        Me._cellBox4.Name = "_cellBox4"
        itm7.Abbreviation = ""
        itm7.ColNumber = 0
        itm7.Family = RenbeTix.Support.cEnum.RpItemFamily.None
        itm7.Id = 0
        itm7.IdItem = 0
        itm7.Index = 0
        itm7.LinNumber = 0
        itm7.RpIdentifier = RenbeTix.Support.cEnum.RpIdentifier.None
        itm7.Status = RenbeTix.Support.cEnum.Status.Pending
        itm7.Title = ""
        Me._cellBox4.RpItem = itm7
        Me._cellBox4.Size = New System.Drawing.Size(58, 36)
        Me._cellBox4.TabIndex = 7
        Me._cellBox4.TabStop = False
        Me._cellBox4.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        '_cellBox3
        '
        Me._cellBox3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._cellBox3.ColNumber = 3
        Me._cellBox3.LinNumber = 0
        Me._cellBox3.Location = New System.Drawing.Point(196, 52)
        Me._cellBox3.Multiline = True
        Me._cellBox3.Name = "_cellBox3"
        itm8.Abbreviation = ""
        itm8.ColNumber = 0
        itm8.Family = RenbeTix.Support.cEnum.RpItemFamily.None
        itm8.Id = 0
        itm8.IdItem = 0
        itm8.Index = 0
        itm8.LinNumber = 0
        itm8.RpIdentifier = RenbeTix.Support.cEnum.RpIdentifier.None
        itm8.Status = RenbeTix.Support.cEnum.Status.Pending
        itm8.Title = ""
        Me._cellBox3.RpItem = itm8
        Me._cellBox3.Size = New System.Drawing.Size(58, 36)
        Me._cellBox3.TabIndex = 6
        Me._cellBox3.TabStop = False
        Me._cellBox3.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        '_cellBox2
        '
        Me._cellBox2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._cellBox2.ColNumber = 2
        Me._cellBox2.LinNumber = 0
        Me._cellBox2.Location = New System.Drawing.Point(136, 52)
        Me._cellBox2.Multiline = True
        Me._cellBox2.Name = "_cellBox2"
        itm9.Abbreviation = ""
        itm9.ColNumber = 0
        itm9.Family = RenbeTix.Support.cEnum.RpItemFamily.None
        itm9.Id = 0
        itm9.IdItem = 0
        itm9.Index = 0
        itm9.LinNumber = 0
        itm9.RpIdentifier = RenbeTix.Support.cEnum.RpIdentifier.None
        itm9.Status = RenbeTix.Support.cEnum.Status.Pending
        itm9.Title = ""
        Me._cellBox2.RpItem = itm9
        Me._cellBox2.Size = New System.Drawing.Size(58, 36)
        Me._cellBox2.TabIndex = 5
        Me._cellBox2.TabStop = False
        Me._cellBox2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        '_cellBox1
        '
        Me._cellBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._cellBox1.ColNumber = 1
        Me._cellBox1.LinNumber = 0
        Me._cellBox1.Location = New System.Drawing.Point(76, 52)
        Me._cellBox1.Multiline = True
        Me._cellBox1.Name = "_cellBox1"
        itm10.Abbreviation = ""
        itm10.ColNumber = 0
        itm10.Family = RenbeTix.Support.cEnum.RpItemFamily.None
        itm10.Id = 0
        itm10.IdItem = 0
        itm10.Index = 0
        itm10.LinNumber = 0
        itm10.RpIdentifier = RenbeTix.Support.cEnum.RpIdentifier.None
        itm10.Status = RenbeTix.Support.cEnum.Status.Pending
        itm10.Title = ""
        Me._cellBox1.RpItem = itm10
        Me._cellBox1.Size = New System.Drawing.Size(58, 36)
        Me._cellBox1.TabIndex = 4
        Me._cellBox1.TabStop = False
        Me._cellBox1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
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
        '_cellBox0
        '
        Me._cellBox0.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._cellBox0.ColNumber = 0
        Me._cellBox0.LinNumber = 0
        Me._cellBox0.Location = New System.Drawing.Point(16, 52)
        Me._cellBox0.Multiline = True
        Me._cellBox0.Name = "_cellBox0"
        itm11.Abbreviation = ""
        itm11.ColNumber = 0
        itm11.Family = RenbeTix.Support.cEnum.RpItemFamily.None
        itm11.Id = 0
        itm11.IdItem = 0
        itm11.Index = 0
        itm11.LinNumber = 0
        itm11.RpIdentifier = RenbeTix.Support.cEnum.RpIdentifier.None
        itm11.Status = RenbeTix.Support.cEnum.Status.Pending
        itm11.Title = ""
        Me._cellBox0.RpItem = itm11
        Me._cellBox0.Size = New System.Drawing.Size(58, 36)
        Me._cellBox0.TabIndex = 3
        Me._cellBox0.TabStop = False
        Me._cellBox0.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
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
        'lblCmpRate
        '
        Me.lblCmpRate.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblCmpRate.Location = New System.Drawing.Point(200, 104)
        Me.lblCmpRate.Name = "lblCmpRate"
        Me.lblCmpRate.Size = New System.Drawing.Size(172, 16)
        Me.lblCmpRate.TabIndex = 17
        Me.lblCmpRate.Text = "Compensation Rate"
        '
        'lstCmpRate
        '
        Me.lstCmpRate.Location = New System.Drawing.Point(196, 120)
        Me.lstCmpRate.Name = "lstCmpRate"
        Me.lstCmpRate.Size = New System.Drawing.Size(176, 134)
        Me.lstCmpRate.TabIndex = 18
        '
        'lblCmp
        '
        Me.lblCmp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblCmp.Location = New System.Drawing.Point(20, 104)
        Me.lblCmp.Name = "lblCmp"
        Me.lblCmp.Size = New System.Drawing.Size(172, 16)
        Me.lblCmp.TabIndex = 15
        Me.lblCmp.Text = "Compensations:"
        '
        'lstCmp
        '
        Me.lstCmp.Location = New System.Drawing.Point(16, 120)
        Me.lstCmp.Name = "lstCmp"
        Me.lstCmp.Size = New System.Drawing.Size(176, 134)
        Me.lstCmp.TabIndex = 16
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
        'frmPaBatchSet
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(750, 480)
        Me.Controls.Add(Me.lstCmpRate)
        Me.Controls.Add(Me.lstCmp)
        Me.Controls.Add(Me.lstTaxRate)
        Me.Controls.Add(Me.lstTax)
        Me.Controls.Add(Me.lstDedRate)
        Me.Controls.Add(Me.lstDed)
        Me.Controls.Add(Me.lnkRpLayout)
        Me.Controls.Add(Me.lblTaxRate)
        Me.Controls.Add(Me.lblTax)
        Me.Controls.Add(Me.lblDedRate)
        Me.Controls.Add(Me.lblDed)
        Me.Controls.Add(Me.lblCmpRate)
        Me.Controls.Add(Me.lblCmp)
        Me.Controls.Add(Me.nudColumns)
        Me.Controls.Add(Me.lblColumns)
        Me.Controls.Add(Me._cellBox11)
        Me.Controls.Add(Me._cellBox10)
        Me.Controls.Add(Me._cellBox9)
        Me.Controls.Add(Me._cellBox8)
        Me.Controls.Add(Me._cellBox7)
        Me.Controls.Add(Me._cellBox6)
        Me.Controls.Add(Me._cellBox5)
        Me.Controls.Add(Me._cellBox4)
        Me.Controls.Add(Me._cellBox3)
        Me.Controls.Add(Me._cellBox2)
        Me.Controls.Add(Me._cellBox1)
        Me.Controls.Add(Me.lblHeading)
        Me.Controls.Add(Me._cellBox0)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnClear)
        Me.Controls.Add(Me.btnOK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmPaBatchSet"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = " Form 1099 Payroll Batch Mode Setup"
        CType(Me.nudColumns, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class

End Namespace
