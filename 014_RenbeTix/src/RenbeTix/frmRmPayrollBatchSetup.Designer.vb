Namespace RenbeTix
Partial Class frmRmPayrollBatchSetup

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not components Is Nothing Then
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
    Friend WithEvents drp11 As RenbeTix.Controls.DropBox
    Friend WithEvents drp10 As RenbeTix.Controls.DropBox
    Friend WithEvents drp9 As RenbeTix.Controls.DropBox
    Friend WithEvents drp8 As RenbeTix.Controls.DropBox
    Friend WithEvents drp7 As RenbeTix.Controls.DropBox
    Friend WithEvents drp6 As RenbeTix.Controls.DropBox
    Friend WithEvents drp5 As RenbeTix.Controls.DropBox
    Friend WithEvents drp4 As RenbeTix.Controls.DropBox
    Friend WithEvents drp3 As RenbeTix.Controls.DropBox
    Friend WithEvents drp2 As RenbeTix.Controls.DropBox
    Friend WithEvents drp1 As RenbeTix.Controls.DropBox
    Friend WithEvents lblHeading As System.Windows.Forms.Label
    Friend WithEvents drp0 As RenbeTix.Controls.DropBox
    Friend WithEvents lblDed As System.Windows.Forms.Label
    Friend WithEvents lstDed As System.Windows.Forms.ListBox
    Friend WithEvents lblInc As System.Windows.Forms.Label
    Friend WithEvents lstInc As System.Windows.Forms.ListBox
    Friend WithEvents lblLvUsed As System.Windows.Forms.Label
    Friend WithEvents lstLvUsed As System.Windows.Forms.ListBox
    Friend WithEvents lblLvEarn As System.Windows.Forms.Label
    Friend WithEvents lstLvEarn As System.Windows.Forms.ListBox
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim RpItem1 As RenbeTix.Support.clsRpItem = New RenbeTix.Support.clsRpItem
        Dim RpItem2 As RenbeTix.Support.clsRpItem = New RenbeTix.Support.clsRpItem
        Dim RpItem3 As RenbeTix.Support.clsRpItem = New RenbeTix.Support.clsRpItem
        Dim RpItem4 As RenbeTix.Support.clsRpItem = New RenbeTix.Support.clsRpItem
        Dim RpItem5 As RenbeTix.Support.clsRpItem = New RenbeTix.Support.clsRpItem
        Dim RpItem6 As RenbeTix.Support.clsRpItem = New RenbeTix.Support.clsRpItem
        Dim RpItem7 As RenbeTix.Support.clsRpItem = New RenbeTix.Support.clsRpItem
        Dim RpItem8 As RenbeTix.Support.clsRpItem = New RenbeTix.Support.clsRpItem
        Dim RpItem9 As RenbeTix.Support.clsRpItem = New RenbeTix.Support.clsRpItem
        Dim RpItem10 As RenbeTix.Support.clsRpItem = New RenbeTix.Support.clsRpItem
        Dim RpItem11 As RenbeTix.Support.clsRpItem = New RenbeTix.Support.clsRpItem
        Dim RpItem12 As RenbeTix.Support.clsRpItem = New RenbeTix.Support.clsRpItem
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnClear = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnHelp = New System.Windows.Forms.Button
        Me.nudColumns = New System.Windows.Forms.NumericUpDown
        Me.lblColumns = New System.Windows.Forms.Label
        Me.drp11 = New RenbeTix.Controls.DropBox
        Me.drp10 = New RenbeTix.Controls.DropBox
        Me.drp9 = New RenbeTix.Controls.DropBox
        Me.drp8 = New RenbeTix.Controls.DropBox
        Me.drp7 = New RenbeTix.Controls.DropBox
        Me.drp6 = New RenbeTix.Controls.DropBox
        Me.drp5 = New RenbeTix.Controls.DropBox
        Me.drp4 = New RenbeTix.Controls.DropBox
        Me.drp3 = New RenbeTix.Controls.DropBox
        Me.drp2 = New RenbeTix.Controls.DropBox
        Me.drp1 = New RenbeTix.Controls.DropBox
        Me.lblHeading = New System.Windows.Forms.Label
        Me.drp0 = New RenbeTix.Controls.DropBox
        Me.lblLvUsed = New System.Windows.Forms.Label
        Me.lstLvUsed = New System.Windows.Forms.ListBox
        Me.lblLvEarn = New System.Windows.Forms.Label
        Me.lstLvEarn = New System.Windows.Forms.ListBox
        Me.lblDed = New System.Windows.Forms.Label
        Me.lstDed = New System.Windows.Forms.ListBox
        Me.lblInc = New System.Windows.Forms.Label
        Me.lstInc = New System.Windows.Forms.ListBox
        CType(Me.nudColumns, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnOK
        '
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOK.Location = New System.Drawing.Point(328, 416)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(96, 24)
        Me.btnOK.TabIndex = 31
        Me.btnOK.Text = "OK"
        '
        'btnClear
        '
        Me.btnClear.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnClear.Location = New System.Drawing.Point(432, 416)
        Me.btnClear.Name = "btnClear"
        Me.btnClear.Size = New System.Drawing.Size(96, 24)
        Me.btnClear.TabIndex = 32
        Me.btnClear.Text = "Clear"
        '
        'btnCancel
        '
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(536, 416)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(96, 24)
        Me.btnCancel.TabIndex = 33
        Me.btnCancel.Text = "Cancel"
        '
        'btnHelp
        '
        Me.btnHelp.CausesValidation = False
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnHelp.Location = New System.Drawing.Point(640, 416)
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
        'drp11
        '
        Me.drp11.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.drp11.ColNumber = 11
        Me.drp11.LinNumber = 0
        Me.drp11.Location = New System.Drawing.Point(676, 52)
        Me.drp11.Multiline = True
        Me.drp11.Name = "drp11"
        RpItem1.Abbreviation = ""
        RpItem1.ColNumber = 0
        RpItem1.Family = RenbeTix.Support.cEnum.RpItemFamily.None
        RpItem1.Id = 0
        RpItem1.IdItem = 0
        RpItem1.Index = 0
        RpItem1.LinNumber = 0
        RpItem1.RpIdentifier = RenbeTix.Support.cEnum.RpIdentifier.None
        RpItem1.Status = RenbeTix.Support.cEnum.Status.Unknown
        RpItem1.Title = ""
        Me.drp11.RpItem = RpItem1
        Me.drp11.Size = New System.Drawing.Size(58, 20)
        Me.drp11.TabIndex = 14
        Me.drp11.TabStop = False
        Me.drp11.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'drp10
        '
        Me.drp10.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.drp10.ColNumber = 10
        Me.drp10.LinNumber = 0
        Me.drp10.Location = New System.Drawing.Point(616, 52)
        Me.drp10.Multiline = True
        Me.drp10.Name = "drp10"
        RpItem2.Abbreviation = ""
        RpItem2.ColNumber = 0
        RpItem2.Family = RenbeTix.Support.cEnum.RpItemFamily.None
        RpItem2.Id = 0
        RpItem2.IdItem = 0
        RpItem2.Index = 0
        RpItem2.LinNumber = 0
        RpItem2.RpIdentifier = RenbeTix.Support.cEnum.RpIdentifier.None
        RpItem2.Status = RenbeTix.Support.cEnum.Status.Unknown
        RpItem2.Title = ""
        Me.drp10.RpItem = RpItem2
        Me.drp10.Size = New System.Drawing.Size(58, 20)
        Me.drp10.TabIndex = 13
        Me.drp10.TabStop = False
        Me.drp10.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'drp9
        '
        Me.drp9.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.drp9.ColNumber = 9
        Me.drp9.LinNumber = 0
        Me.drp9.Location = New System.Drawing.Point(556, 52)
        Me.drp9.Multiline = True
        Me.drp9.Name = "drp9"
        RpItem3.Abbreviation = ""
        RpItem3.ColNumber = 0
        RpItem3.Family = RenbeTix.Support.cEnum.RpItemFamily.None
        RpItem3.Id = 0
        RpItem3.IdItem = 0
        RpItem3.Index = 0
        RpItem3.LinNumber = 0
        RpItem3.RpIdentifier = RenbeTix.Support.cEnum.RpIdentifier.None
        RpItem3.Status = RenbeTix.Support.cEnum.Status.Unknown
        RpItem3.Title = ""
        Me.drp9.RpItem = RpItem3
        Me.drp9.Size = New System.Drawing.Size(58, 20)
        Me.drp9.TabIndex = 12
        Me.drp9.TabStop = False
        Me.drp9.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'drp8
        '
        Me.drp8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.drp8.ColNumber = 8
        Me.drp8.LinNumber = 0
        Me.drp8.Location = New System.Drawing.Point(496, 52)
        Me.drp8.Multiline = True
        Me.drp8.Name = "drp8"
        RpItem4.Abbreviation = ""
        RpItem4.ColNumber = 0
        RpItem4.Family = RenbeTix.Support.cEnum.RpItemFamily.None
        RpItem4.Id = 0
        RpItem4.IdItem = 0
        RpItem4.Index = 0
        RpItem4.LinNumber = 0
        RpItem4.RpIdentifier = RenbeTix.Support.cEnum.RpIdentifier.None
        RpItem4.Status = RenbeTix.Support.cEnum.Status.Unknown
        RpItem4.Title = ""
        Me.drp8.RpItem = RpItem4
        Me.drp8.Size = New System.Drawing.Size(58, 20)
        Me.drp8.TabIndex = 11
        Me.drp8.TabStop = False
        Me.drp8.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'drp7
        '
        Me.drp7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.drp7.ColNumber = 7
        Me.drp7.LinNumber = 0
        Me.drp7.Location = New System.Drawing.Point(436, 52)
        Me.drp7.Multiline = True
        Me.drp7.Name = "drp7"
        RpItem5.Abbreviation = ""
        RpItem5.ColNumber = 0
        RpItem5.Family = RenbeTix.Support.cEnum.RpItemFamily.None
        RpItem5.Id = 0
        RpItem5.IdItem = 0
        RpItem5.Index = 0
        RpItem5.LinNumber = 0
        RpItem5.RpIdentifier = RenbeTix.Support.cEnum.RpIdentifier.None
        RpItem5.Status = RenbeTix.Support.cEnum.Status.Unknown
        RpItem5.Title = ""
        Me.drp7.RpItem = RpItem5
        Me.drp7.Size = New System.Drawing.Size(58, 20)
        Me.drp7.TabIndex = 10
        Me.drp7.TabStop = False
        Me.drp7.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'drp6
        '
        Me.drp6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.drp6.ColNumber = 6
        Me.drp6.LinNumber = 0
        Me.drp6.Location = New System.Drawing.Point(376, 52)
        Me.drp6.Multiline = True
        Me.drp6.Name = "drp6"
        RpItem6.Abbreviation = ""
        RpItem6.ColNumber = 0
        RpItem6.Family = RenbeTix.Support.cEnum.RpItemFamily.None
        RpItem6.Id = 0
        RpItem6.IdItem = 0
        RpItem6.Index = 0
        RpItem6.LinNumber = 0
        RpItem6.RpIdentifier = RenbeTix.Support.cEnum.RpIdentifier.None
        RpItem6.Status = RenbeTix.Support.cEnum.Status.Unknown
        RpItem6.Title = ""
        Me.drp6.RpItem = RpItem6
        Me.drp6.Size = New System.Drawing.Size(58, 20)
        Me.drp6.TabIndex = 9
        Me.drp6.TabStop = False
        Me.drp6.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'drp5
        '
        Me.drp5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.drp5.ColNumber = 5
        Me.drp5.LinNumber = 0
        Me.drp5.Location = New System.Drawing.Point(316, 52)
        Me.drp5.Multiline = True
        Me.drp5.Name = "drp5"
        RpItem7.Abbreviation = ""
        RpItem7.ColNumber = 0
        RpItem7.Family = RenbeTix.Support.cEnum.RpItemFamily.None
        RpItem7.Id = 0
        RpItem7.IdItem = 0
        RpItem7.Index = 0
        RpItem7.LinNumber = 0
        RpItem7.RpIdentifier = RenbeTix.Support.cEnum.RpIdentifier.None
        RpItem7.Status = RenbeTix.Support.cEnum.Status.Unknown
        RpItem7.Title = ""
        Me.drp5.RpItem = RpItem7
        Me.drp5.Size = New System.Drawing.Size(58, 20)
        Me.drp5.TabIndex = 8
        Me.drp5.TabStop = False
        Me.drp5.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'drp4
        '
        Me.drp4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.drp4.ColNumber = 4
        Me.drp4.LinNumber = 0
        Me.drp4.Location = New System.Drawing.Point(256, 52)
        Me.drp4.Multiline = True
        Me.drp4.Name = "drp4"
        RpItem8.Abbreviation = ""
        RpItem8.ColNumber = 0
        RpItem8.Family = RenbeTix.Support.cEnum.RpItemFamily.None
        RpItem8.Id = 0
        RpItem8.IdItem = 0
        RpItem8.Index = 0
        RpItem8.LinNumber = 0
        RpItem8.RpIdentifier = RenbeTix.Support.cEnum.RpIdentifier.None
        RpItem8.Status = RenbeTix.Support.cEnum.Status.Unknown
        RpItem8.Title = ""
        Me.drp4.RpItem = RpItem8
        Me.drp4.Size = New System.Drawing.Size(58, 20)
        Me.drp4.TabIndex = 7
        Me.drp4.TabStop = False
        Me.drp4.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'drp3
        '
        Me.drp3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.drp3.ColNumber = 3
        Me.drp3.LinNumber = 0
        Me.drp3.Location = New System.Drawing.Point(196, 52)
        Me.drp3.Multiline = True
        Me.drp3.Name = "drp3"
        RpItem9.Abbreviation = ""
        RpItem9.ColNumber = 0
        RpItem9.Family = RenbeTix.Support.cEnum.RpItemFamily.None
        RpItem9.Id = 0
        RpItem9.IdItem = 0
        RpItem9.Index = 0
        RpItem9.LinNumber = 0
        RpItem9.RpIdentifier = RenbeTix.Support.cEnum.RpIdentifier.None
        RpItem9.Status = RenbeTix.Support.cEnum.Status.Unknown
        RpItem9.Title = ""
        Me.drp3.RpItem = RpItem9
        Me.drp3.Size = New System.Drawing.Size(58, 20)
        Me.drp3.TabIndex = 6
        Me.drp3.TabStop = False
        Me.drp3.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'drp2
        '
        Me.drp2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.drp2.ColNumber = 2
        Me.drp2.LinNumber = 0
        Me.drp2.Location = New System.Drawing.Point(136, 52)
        Me.drp2.Multiline = True
        Me.drp2.Name = "drp2"
        RpItem10.Abbreviation = ""
        RpItem10.ColNumber = 0
        RpItem10.Family = RenbeTix.Support.cEnum.RpItemFamily.None
        RpItem10.Id = 0
        RpItem10.IdItem = 0
        RpItem10.Index = 0
        RpItem10.LinNumber = 0
        RpItem10.RpIdentifier = RenbeTix.Support.cEnum.RpIdentifier.None
        RpItem10.Status = RenbeTix.Support.cEnum.Status.Unknown
        RpItem10.Title = ""
        Me.drp2.RpItem = RpItem10
        Me.drp2.Size = New System.Drawing.Size(58, 20)
        Me.drp2.TabIndex = 5
        Me.drp2.TabStop = False
        Me.drp2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'drp1
        '
        Me.drp1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.drp1.ColNumber = 1
        Me.drp1.LinNumber = 0
        Me.drp1.Location = New System.Drawing.Point(76, 52)
        Me.drp1.Multiline = True
        Me.drp1.Name = "drp1"
        RpItem11.Abbreviation = ""
        RpItem11.ColNumber = 0
        RpItem11.Family = RenbeTix.Support.cEnum.RpItemFamily.None
        RpItem11.Id = 0
        RpItem11.IdItem = 0
        RpItem11.Index = 0
        RpItem11.LinNumber = 0
        RpItem11.RpIdentifier = RenbeTix.Support.cEnum.RpIdentifier.None
        RpItem11.Status = RenbeTix.Support.cEnum.Status.Unknown
        RpItem11.Title = ""
        Me.drp1.RpItem = RpItem11
        Me.drp1.Size = New System.Drawing.Size(58, 20)
        Me.drp1.TabIndex = 4
        Me.drp1.TabStop = False
        Me.drp1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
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
        'drp0
        '
        Me.drp0.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.drp0.ColNumber = 0
        Me.drp0.LinNumber = 0
        Me.drp0.Location = New System.Drawing.Point(16, 52)
        Me.drp0.Multiline = True
        Me.drp0.Name = "drp0"
        RpItem12.Abbreviation = ""
        RpItem12.ColNumber = 0
        RpItem12.Family = RenbeTix.Support.cEnum.RpItemFamily.None
        RpItem12.Id = 0
        RpItem12.IdItem = 0
        RpItem12.Index = 0
        RpItem12.LinNumber = 0
        RpItem12.RpIdentifier = RenbeTix.Support.cEnum.RpIdentifier.None
        RpItem12.Status = RenbeTix.Support.cEnum.Status.Unknown
        RpItem12.Title = ""
        Me.drp0.RpItem = RpItem12
        Me.drp0.Size = New System.Drawing.Size(58, 20)
        Me.drp0.TabIndex = 3
        Me.drp0.TabStop = False
        Me.drp0.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblLvUsed
        '
        Me.lblLvUsed.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblLvUsed.Location = New System.Drawing.Point(384, 83)
        Me.lblLvUsed.Name = "lblLvUsed"
        Me.lblLvUsed.Size = New System.Drawing.Size(172, 16)
        Me.lblLvUsed.TabIndex = 21
        Me.lblLvUsed.Text = "Leave Used:"
        '
        'lstLvUsed
        '
        Me.lstLvUsed.Location = New System.Drawing.Point(380, 99)
        Me.lstLvUsed.Name = "lstLvUsed"
        Me.lstLvUsed.Size = New System.Drawing.Size(176, 303)
        Me.lstLvUsed.TabIndex = 22
        '
        'lblLvEarn
        '
        Me.lblLvEarn.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblLvEarn.Location = New System.Drawing.Point(204, 83)
        Me.lblLvEarn.Name = "lblLvEarn"
        Me.lblLvEarn.Size = New System.Drawing.Size(172, 16)
        Me.lblLvEarn.TabIndex = 19
        Me.lblLvEarn.Text = "Leave Earned:"
        '
        'lstLvEarn
        '
        Me.lstLvEarn.Location = New System.Drawing.Point(200, 99)
        Me.lstLvEarn.Name = "lstLvEarn"
        Me.lstLvEarn.Size = New System.Drawing.Size(176, 303)
        Me.lstLvEarn.TabIndex = 20
        '
        'lblDed
        '
        Me.lblDed.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblDed.Location = New System.Drawing.Point(564, 83)
        Me.lblDed.Name = "lblDed"
        Me.lblDed.Size = New System.Drawing.Size(172, 16)
        Me.lblDed.TabIndex = 27
        Me.lblDed.Text = "Taxes && Deductions:"
        '
        'lstDed
        '
        Me.lstDed.Location = New System.Drawing.Point(560, 99)
        Me.lstDed.Name = "lstDed"
        Me.lstDed.Size = New System.Drawing.Size(176, 303)
        Me.lstDed.TabIndex = 28
        '
        'lblInc
        '
        Me.lblInc.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblInc.Location = New System.Drawing.Point(20, 83)
        Me.lblInc.Name = "lblInc"
        Me.lblInc.Size = New System.Drawing.Size(172, 16)
        Me.lblInc.TabIndex = 15
        Me.lblInc.Text = "Incomes:"
        '
        'lstInc
        '
        Me.lstInc.Location = New System.Drawing.Point(16, 99)
        Me.lstInc.Name = "lstInc"
        Me.lstInc.Size = New System.Drawing.Size(176, 303)
        Me.lstInc.TabIndex = 16
        '
        'frmRmPayrollBatchSetup
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(750, 456)
        Me.Controls.Add(Me.lblLvUsed)
        Me.Controls.Add(Me.lstLvUsed)
        Me.Controls.Add(Me.lblLvEarn)
        Me.Controls.Add(Me.lstLvEarn)
        Me.Controls.Add(Me.lblDed)
        Me.Controls.Add(Me.lstDed)
        Me.Controls.Add(Me.lblInc)
        Me.Controls.Add(Me.lstInc)
        Me.Controls.Add(Me.nudColumns)
        Me.Controls.Add(Me.lblColumns)
        Me.Controls.Add(Me.drp11)
        Me.Controls.Add(Me.drp10)
        Me.Controls.Add(Me.drp9)
        Me.Controls.Add(Me.drp8)
        Me.Controls.Add(Me.drp7)
        Me.Controls.Add(Me.drp6)
        Me.Controls.Add(Me.drp5)
        Me.Controls.Add(Me.drp4)
        Me.Controls.Add(Me.drp3)
        Me.Controls.Add(Me.drp2)
        Me.Controls.Add(Me.drp1)
        Me.Controls.Add(Me.lblHeading)
        Me.Controls.Add(Me.drp0)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnClear)
        Me.Controls.Add(Me.btnOK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmRmPayrollBatchSetup"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = " Payroll Batch Mode Setup"
        CType(Me.nudColumns, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
End Namespace
