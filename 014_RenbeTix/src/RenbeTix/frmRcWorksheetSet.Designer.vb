Namespace RenbeTix
Partial Class frmRcWorksheetSet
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
    Friend WithEvents ColumnDrop0 As RenbeTix.Controls.DropBox
    Friend WithEvents lblHeading As System.Windows.Forms.Label
    Friend WithEvents ColumnDrop1 As RenbeTix.Controls.DropBox
    Friend WithEvents ColumnDrop3 As RenbeTix.Controls.DropBox
    Friend WithEvents ColumnDrop4 As RenbeTix.Controls.DropBox
    Friend WithEvents nudColumns As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblColumns As System.Windows.Forms.Label
    Friend WithEvents lblDedRate As System.Windows.Forms.Label
    Friend WithEvents lstDedRate As System.Windows.Forms.ListBox
    Friend WithEvents lblDed As System.Windows.Forms.Label
    Friend WithEvents lstDed As System.Windows.Forms.ListBox
    Friend WithEvents lblOtherRate As System.Windows.Forms.Label
    Friend WithEvents lstOtherRate As System.Windows.Forms.ListBox
    Friend WithEvents lblOther As System.Windows.Forms.Label
    Friend WithEvents lstOther As System.Windows.Forms.ListBox
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnClear As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents ColumnDrop2 As RenbeTix.Controls.DropBox
    Friend WithEvents ColumnDrop5 As RenbeTix.Controls.DropBox
    Friend WithEvents ColumnDrop11 As RenbeTix.Controls.DropBox
    Friend WithEvents ColumnDrop10 As RenbeTix.Controls.DropBox
    Friend WithEvents ColumnDrop9 As RenbeTix.Controls.DropBox
    Friend WithEvents ColumnDrop8 As RenbeTix.Controls.DropBox
    Friend WithEvents ColumnDrop7 As RenbeTix.Controls.DropBox
    Friend WithEvents ColumnDrop6 As RenbeTix.Controls.DropBox
    Friend WithEvents lstCmp As System.Windows.Forms.ListBox
    Friend WithEvents lblCmp As System.Windows.Forms.Label
    Friend WithEvents lblCmpRates As System.Windows.Forms.Label
    Friend WithEvents lstCmpRate As System.Windows.Forms.ListBox

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim RpItem As clsRpItem = New clsRpItem
        Dim RpItem1 As clsRpItem = New clsRpItem
        Dim RpItem2 As clsRpItem = New clsRpItem
        Dim RpItem3 As clsRpItem = New clsRpItem
        Dim RpItem4 As clsRpItem = New clsRpItem
        Dim RpItem5 As clsRpItem = New clsRpItem
        Dim RpItem6 As clsRpItem = New clsRpItem
        Dim RpItem7 As clsRpItem = New clsRpItem
        Dim RpItem8 As clsRpItem = New clsRpItem
        Dim RpItem9 As clsRpItem = New clsRpItem
        Dim RpItem10 As clsRpItem = New clsRpItem
        Dim RpItem11 As clsRpItem = New clsRpItem
        Me.ColumnDrop0 = New RenbeTix.Controls.DropBox
        Me.lblHeading = New System.Windows.Forms.Label
        Me.ColumnDrop1 = New RenbeTix.Controls.DropBox
        Me.ColumnDrop2 = New RenbeTix.Controls.DropBox
        Me.ColumnDrop3 = New RenbeTix.Controls.DropBox
        Me.ColumnDrop4 = New RenbeTix.Controls.DropBox
        Me.ColumnDrop5 = New RenbeTix.Controls.DropBox
        Me.ColumnDrop11 = New RenbeTix.Controls.DropBox
        Me.ColumnDrop10 = New RenbeTix.Controls.DropBox
        Me.ColumnDrop9 = New RenbeTix.Controls.DropBox
        Me.ColumnDrop8 = New RenbeTix.Controls.DropBox
        Me.ColumnDrop7 = New RenbeTix.Controls.DropBox
        Me.ColumnDrop6 = New RenbeTix.Controls.DropBox
        Me.lstCmp = New System.Windows.Forms.ListBox
        Me.lblCmp = New System.Windows.Forms.Label
        Me.nudColumns = New System.Windows.Forms.NumericUpDown
        Me.lblColumns = New System.Windows.Forms.Label
        Me.lblCmpRates = New System.Windows.Forms.Label
        Me.lstCmpRate = New System.Windows.Forms.ListBox
        Me.lblDedRate = New System.Windows.Forms.Label
        Me.lstDedRate = New System.Windows.Forms.ListBox
        Me.lblDed = New System.Windows.Forms.Label
        Me.lstDed = New System.Windows.Forms.ListBox
        Me.lblOtherRate = New System.Windows.Forms.Label
        Me.lstOtherRate = New System.Windows.Forms.ListBox
        Me.lblOther = New System.Windows.Forms.Label
        Me.lstOther = New System.Windows.Forms.ListBox
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnClear = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnHelp = New System.Windows.Forms.Button
        CType(Me.nudColumns, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ColumnDrop0
        '
        Me.ColumnDrop0.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ColumnDrop0.ColNumber = 0
        Me.ColumnDrop0.LinNumber = 0
        Me.ColumnDrop0.Location = New System.Drawing.Point(16, 52)
        Me.ColumnDrop0.Multiline = True
        Me.ColumnDrop0.Name = "ColumnDrop0"
        RpItem.Abbreviation = ""
        RpItem.ColNumber = 0
        RpItem.Family = RenbeTix.Support.cEnum.RpItemFamily.NoItems
        RpItem.Id = 0
        RpItem.IdItem = 0
        RpItem.Index = 0
        RpItem.LinNumber = 0
        RpItem.RpIdentifier = RenbeTix.Support.cEnum.RpIdentifier.None
        RpItem.Status = RenbeTix.Support.cEnum.Status.Blank
        RpItem.Title = ""
        Me.ColumnDrop0.RpItem = RpItem
        Me.ColumnDrop0.Size = New System.Drawing.Size(58, 36)
        Me.ColumnDrop0.TabIndex = 1
        Me.ColumnDrop0.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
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
        'ColumnDrop1
        '
        Me.ColumnDrop1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ColumnDrop1.ColNumber = 1
        Me.ColumnDrop1.LinNumber = 0
        Me.ColumnDrop1.Location = New System.Drawing.Point(76, 52)
        Me.ColumnDrop1.Multiline = True
        Me.ColumnDrop1.Name = "ColumnDrop1"
        RpItem1.Abbreviation = ""
        RpItem1.ColNumber = 0
        RpItem1.Family = RenbeTix.Support.cEnum.RpItemFamily.NoItems
        RpItem1.Id = 0
        RpItem1.IdItem = 0
        RpItem1.Index = 0
        RpItem1.LinNumber = 0
        RpItem1.RpIdentifier = RenbeTix.Support.cEnum.RpIdentifier.None
        RpItem1.Status = RenbeTix.Support.cEnum.Status.Blank
        RpItem1.Title = ""
        Me.ColumnDrop1.RpItem = RpItem1
        Me.ColumnDrop1.Size = New System.Drawing.Size(58, 36)
        Me.ColumnDrop1.TabIndex = 2
        Me.ColumnDrop1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'ColumnDrop2
        '
        Me.ColumnDrop2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ColumnDrop2.ColNumber = 2
        Me.ColumnDrop2.LinNumber = 0
        Me.ColumnDrop2.Location = New System.Drawing.Point(136, 52)
        Me.ColumnDrop2.Multiline = True
        Me.ColumnDrop2.Name = "ColumnDrop2"
        RpItem2.Abbreviation = ""
        RpItem2.ColNumber = 0
        RpItem2.Family = RenbeTix.Support.cEnum.RpItemFamily.NoItems
        RpItem2.Id = 0
        RpItem2.IdItem = 0
        RpItem2.Index = 0
        RpItem2.LinNumber = 0
        RpItem2.RpIdentifier = RenbeTix.Support.cEnum.RpIdentifier.None
        RpItem2.Status = RenbeTix.Support.cEnum.Status.Blank
        RpItem2.Title = ""
        Me.ColumnDrop2.RpItem = RpItem2
        Me.ColumnDrop2.Size = New System.Drawing.Size(58, 36)
        Me.ColumnDrop2.TabIndex = 3
        Me.ColumnDrop2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'ColumnDrop3
        '
        Me.ColumnDrop3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ColumnDrop3.ColNumber = 3
        Me.ColumnDrop3.LinNumber = 0
        Me.ColumnDrop3.Location = New System.Drawing.Point(196, 52)
        Me.ColumnDrop3.Multiline = True
        Me.ColumnDrop3.Name = "ColumnDrop3"
        RpItem3.Abbreviation = ""
        RpItem3.ColNumber = 0
        RpItem3.Family = RenbeTix.Support.cEnum.RpItemFamily.NoItems
        RpItem3.Id = 0
        RpItem3.IdItem = 0
        RpItem3.Index = 0
        RpItem3.LinNumber = 0
        RpItem3.RpIdentifier = RenbeTix.Support.cEnum.RpIdentifier.None
        RpItem3.Status = RenbeTix.Support.cEnum.Status.Blank
        RpItem3.Title = ""
        Me.ColumnDrop3.RpItem = RpItem3
        Me.ColumnDrop3.Size = New System.Drawing.Size(58, 36)
        Me.ColumnDrop3.TabIndex = 4
        Me.ColumnDrop3.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'ColumnDrop4
        '
        Me.ColumnDrop4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ColumnDrop4.ColNumber = 4
        Me.ColumnDrop4.LinNumber = 0
        Me.ColumnDrop4.Location = New System.Drawing.Point(256, 52)
        Me.ColumnDrop4.Multiline = True
        Me.ColumnDrop4.Name = "ColumnDrop4"
        RpItem4.Abbreviation = ""
        RpItem4.ColNumber = 0
        RpItem4.Family = RenbeTix.Support.cEnum.RpItemFamily.NoItems
        RpItem4.Id = 0
        RpItem4.IdItem = 0
        RpItem4.Index = 0
        RpItem4.LinNumber = 0
        RpItem4.RpIdentifier = RenbeTix.Support.cEnum.RpIdentifier.None
        RpItem4.Status = RenbeTix.Support.cEnum.Status.Blank
        RpItem4.Title = ""
        Me.ColumnDrop4.RpItem = RpItem4
        Me.ColumnDrop4.Size = New System.Drawing.Size(58, 36)
        Me.ColumnDrop4.TabIndex = 5
        Me.ColumnDrop4.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'ColumnDrop5
        '
        Me.ColumnDrop5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ColumnDrop5.ColNumber = 5
        Me.ColumnDrop5.LinNumber = 0
        Me.ColumnDrop5.Location = New System.Drawing.Point(316, 52)
        Me.ColumnDrop5.Multiline = True
        Me.ColumnDrop5.Name = "ColumnDrop5"
        RpItem5.Abbreviation = ""
        RpItem5.ColNumber = 0
        RpItem5.Family = RenbeTix.Support.cEnum.RpItemFamily.NoItems
        RpItem5.Id = 0
        RpItem5.IdItem = 0
        RpItem5.Index = 0
        RpItem5.LinNumber = 0
        RpItem5.RpIdentifier = RenbeTix.Support.cEnum.RpIdentifier.None
        RpItem5.Status = RenbeTix.Support.cEnum.Status.Blank
        RpItem5.Title = ""
        Me.ColumnDrop5.RpItem = RpItem5
        Me.ColumnDrop5.Size = New System.Drawing.Size(58, 36)
        Me.ColumnDrop5.TabIndex = 6
        Me.ColumnDrop5.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'ColumnDrop11
        '
        Me.ColumnDrop11.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ColumnDrop11.ColNumber = 11
        Me.ColumnDrop11.LinNumber = 0
        Me.ColumnDrop11.Location = New System.Drawing.Point(676, 52)
        Me.ColumnDrop11.Multiline = True
        Me.ColumnDrop11.Name = "ColumnDrop11"
        RpItem6.Abbreviation = ""
        RpItem6.ColNumber = 0
        RpItem6.Family = RenbeTix.Support.cEnum.RpItemFamily.NoItems
        RpItem6.Id = 0
        RpItem6.IdItem = 0
        RpItem6.Index = 0
        RpItem6.LinNumber = 0
        RpItem6.RpIdentifier = RenbeTix.Support.cEnum.RpIdentifier.None
        RpItem6.Status = RenbeTix.Support.cEnum.Status.Blank
        RpItem6.Title = ""
        Me.ColumnDrop11.RpItem = RpItem6
        Me.ColumnDrop11.Size = New System.Drawing.Size(58, 36)
        Me.ColumnDrop11.TabIndex = 12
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
        RpItem7.Abbreviation = ""
        RpItem7.ColNumber = 0
        RpItem7.Family = RenbeTix.Support.cEnum.RpItemFamily.NoItems
        RpItem7.Id = 0
        RpItem7.IdItem = 0
        RpItem7.Index = 0
        RpItem7.LinNumber = 0
        RpItem7.RpIdentifier = RenbeTix.Support.cEnum.RpIdentifier.None
        RpItem7.Status = RenbeTix.Support.cEnum.Status.Blank
        RpItem7.Title = ""
        Me.ColumnDrop10.RpItem = RpItem7
        Me.ColumnDrop10.Size = New System.Drawing.Size(58, 36)
        Me.ColumnDrop10.TabIndex = 11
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
        RpItem8.Abbreviation = ""
        RpItem8.ColNumber = 0
        RpItem8.Family = RenbeTix.Support.cEnum.RpItemFamily.NoItems
        RpItem8.Id = 0
        RpItem8.IdItem = 0
        RpItem8.Index = 0
        RpItem8.LinNumber = 0
        RpItem8.RpIdentifier = RenbeTix.Support.cEnum.RpIdentifier.None
        RpItem8.Status = RenbeTix.Support.cEnum.Status.Blank
        RpItem8.Title = ""
        Me.ColumnDrop9.RpItem = RpItem8
        Me.ColumnDrop9.Size = New System.Drawing.Size(58, 36)
        Me.ColumnDrop9.TabIndex = 10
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
        RpItem9.Abbreviation = ""
        RpItem9.ColNumber = 0
        RpItem9.Family = RenbeTix.Support.cEnum.RpItemFamily.NoItems
        RpItem9.Id = 0
        RpItem9.IdItem = 0
        RpItem9.Index = 0
        RpItem9.LinNumber = 0
        RpItem9.RpIdentifier = RenbeTix.Support.cEnum.RpIdentifier.None
        RpItem9.Status = RenbeTix.Support.cEnum.Status.Blank
        RpItem9.Title = ""
        Me.ColumnDrop8.RpItem = RpItem9
        Me.ColumnDrop8.Size = New System.Drawing.Size(58, 36)
        Me.ColumnDrop8.TabIndex = 9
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
        RpItem10.Abbreviation = ""
        RpItem10.ColNumber = 0
        RpItem10.Family = RenbeTix.Support.cEnum.RpItemFamily.NoItems
        RpItem10.Id = 0
        RpItem10.IdItem = 0
        RpItem10.Index = 0
        RpItem10.LinNumber = 0
        RpItem10.RpIdentifier = RenbeTix.Support.cEnum.RpIdentifier.None
        RpItem10.Status = RenbeTix.Support.cEnum.Status.Blank
        RpItem10.Title = ""
        Me.ColumnDrop7.RpItem = RpItem10
        Me.ColumnDrop7.Size = New System.Drawing.Size(58, 36)
        Me.ColumnDrop7.TabIndex = 8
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
        RpItem11.Abbreviation = ""
        RpItem11.ColNumber = 0
        RpItem11.Family = RenbeTix.Support.cEnum.RpItemFamily.NoItems
        RpItem11.Id = 0
        RpItem11.IdItem = 0
        RpItem11.Index = 0
        RpItem11.LinNumber = 0
        RpItem11.RpIdentifier = RenbeTix.Support.cEnum.RpIdentifier.None
        RpItem11.Status = RenbeTix.Support.cEnum.Status.Blank
        RpItem11.Title = ""
        Me.ColumnDrop6.RpItem = RpItem11
        Me.ColumnDrop6.Size = New System.Drawing.Size(58, 36)
        Me.ColumnDrop6.TabIndex = 7
        Me.ColumnDrop6.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lstCmp
        '
        Me.lstCmp.Location = New System.Drawing.Point(16, 120)
        Me.lstCmp.Name = "lstCmp"
        Me.lstCmp.Size = New System.Drawing.Size(176, 134)
        Me.lstCmp.TabIndex = 16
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
        'lblCmpRates
        '
        Me.lblCmpRates.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblCmpRates.Location = New System.Drawing.Point(200, 104)
        Me.lblCmpRates.Name = "lblCmpRates"
        Me.lblCmpRates.Size = New System.Drawing.Size(172, 16)
        Me.lblCmpRates.TabIndex = 17
        Me.lblCmpRates.Text = "Compensation Rates (Filled-In)"
        '
        'lstCmpRate
        '
        Me.lstCmpRate.Location = New System.Drawing.Point(196, 120)
        Me.lstCmpRate.Name = "lstCmpRate"
        Me.lstCmpRate.Size = New System.Drawing.Size(176, 134)
        Me.lstCmpRate.TabIndex = 18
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
        'frmRcWorksheetSet
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(758, 488)
        Me.Controls.Add(Me.lstOtherRate)
        Me.Controls.Add(Me.lstOther)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnClear)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.lblOtherRate)
        Me.Controls.Add(Me.lblOther)
        Me.Controls.Add(Me.lblDedRate)
        Me.Controls.Add(Me.lstDedRate)
        Me.Controls.Add(Me.lblDed)
        Me.Controls.Add(Me.lstDed)
        Me.Controls.Add(Me.lblCmpRates)
        Me.Controls.Add(Me.lstCmpRate)
        Me.Controls.Add(Me.nudColumns)
        Me.Controls.Add(Me.lblColumns)
        Me.Controls.Add(Me.lblCmp)
        Me.Controls.Add(Me.lstCmp)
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
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmRcWorksheetSet"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = " Recipient Worksheet Setup"
        CType(Me.nudColumns, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
End Namespace
