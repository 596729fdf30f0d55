Namespace RenbeTix
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRxLV_Balances_Setup
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim clsRpItem1 As RenbeTix.Support.clsRpItem = New RenbeTix.Support.clsRpItem()
        Dim clsRpItem2 As RenbeTix.Support.clsRpItem = New RenbeTix.Support.clsRpItem()
        Dim clsRpItem3 As RenbeTix.Support.clsRpItem = New RenbeTix.Support.clsRpItem()
        Dim clsRpItem4 As RenbeTix.Support.clsRpItem = New RenbeTix.Support.clsRpItem()
        Dim clsRpItem5 As RenbeTix.Support.clsRpItem = New RenbeTix.Support.clsRpItem()
        Dim clsRpItem6 As RenbeTix.Support.clsRpItem = New RenbeTix.Support.clsRpItem()
        Dim clsRpItem7 As RenbeTix.Support.clsRpItem = New RenbeTix.Support.clsRpItem()
        Dim clsRpItem8 As RenbeTix.Support.clsRpItem = New RenbeTix.Support.clsRpItem()
        Dim clsRpItem9 As RenbeTix.Support.clsRpItem = New RenbeTix.Support.clsRpItem()
        Dim clsRpItem10 As RenbeTix.Support.clsRpItem = New RenbeTix.Support.clsRpItem()
        Dim clsRpItem11 As RenbeTix.Support.clsRpItem = New RenbeTix.Support.clsRpItem()
        Me.chkInSetup = New System.Windows.Forms.CheckBox()
        Me.chkInactive = New System.Windows.Forms.CheckBox()
        Me.lblEmployee = New System.Windows.Forms.Label()
        Me.btnClear = New System.Windows.Forms.Button()
        Me.btnHelp = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.lblLv = New System.Windows.Forms.Label()
        Me.lstLv = New System.Windows.Forms.ListBox()
        Me.nudColumns = New System.Windows.Forms.NumericUpDown()
        Me.lblColumns = New System.Windows.Forms.Label()
        Me.drp011 = New RenbeTix.Controls.DropBox()
        Me.drp010 = New RenbeTix.Controls.DropBox()
        Me.drp09 = New RenbeTix.Controls.DropBox()
        Me.drp08 = New RenbeTix.Controls.DropBox()
        Me.drp07 = New RenbeTix.Controls.DropBox()
        Me.drp06 = New RenbeTix.Controls.DropBox()
        Me.drp05 = New RenbeTix.Controls.DropBox()
        Me.drp04 = New RenbeTix.Controls.DropBox()
        Me.drp03 = New RenbeTix.Controls.DropBox()
        Me.drp02 = New RenbeTix.Controls.DropBox()
        Me.drp01 = New RenbeTix.Controls.DropBox()
        Me.lblHeading = New System.Windows.Forms.Label()
        Me.rdoAutomatic = New System.Windows.Forms.RadioButton()
        Me.rdoManual = New System.Windows.Forms.RadioButton()
        CType(Me.nudColumns, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'chkInSetup
        '
        Me.chkInSetup.Enabled = False
        Me.chkInSetup.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkInSetup.Location = New System.Drawing.Point(342, 135)
        Me.chkInSetup.Name = "chkInSetup"
        Me.chkInSetup.Size = New System.Drawing.Size(388, 17)
        Me.chkInSetup.TabIndex = 18
        Me.chkInSetup.Text = "Include only employees with one of the selected leave types in their setup."
        '
        'chkInactive
        '
        Me.chkInactive.Enabled = False
        Me.chkInactive.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkInactive.Location = New System.Drawing.Point(342, 158)
        Me.chkInactive.Name = "chkInactive"
        Me.chkInactive.Size = New System.Drawing.Size(288, 17)
        Me.chkInactive.TabIndex = 19
        Me.chkInactive.Text = "Include inactive employees."
        '
        'lblEmployee
        '
        Me.lblEmployee.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblEmployee.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblEmployee.Location = New System.Drawing.Point(18, 44)
        Me.lblEmployee.Name = "lblEmployee"
        Me.lblEmployee.Size = New System.Drawing.Size(64, 20)
        Me.lblEmployee.TabIndex = 1
        Me.lblEmployee.Text = "Employee"
        Me.lblEmployee.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnClear
        '
        Me.btnClear.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnClear.Location = New System.Drawing.Point(438, 277)
        Me.btnClear.Name = "btnClear"
        Me.btnClear.Size = New System.Drawing.Size(96, 24)
        Me.btnClear.TabIndex = 22
        Me.btnClear.Text = "Clear"
        '
        'btnHelp
        '
        Me.btnHelp.CausesValidation = False
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnHelp.Location = New System.Drawing.Point(646, 277)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(96, 24)
        Me.btnHelp.TabIndex = 24
        Me.btnHelp.Text = "Help"
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(542, 277)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(96, 24)
        Me.btnCancel.TabIndex = 23
        Me.btnCancel.Text = "Cancel"
        '
        'btnOK
        '
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOK.Location = New System.Drawing.Point(334, 277)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(96, 24)
        Me.btnOK.TabIndex = 21
        Me.btnOK.Text = "OK"
        '
        'lblLv
        '
        Me.lblLv.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblLv.Location = New System.Drawing.Point(48, 96)
        Me.lblLv.Name = "lblLv"
        Me.lblLv.Size = New System.Drawing.Size(216, 16)
        Me.lblLv.TabIndex = 15
        Me.lblLv.Text = "Leave types:"
        '
        'lstLv
        '
        Me.lstLv.Location = New System.Drawing.Point(44, 112)
        Me.lstLv.Name = "lstLv"
        Me.lstLv.Size = New System.Drawing.Size(232, 186)
        Me.lstLv.TabIndex = 16
        '
        'nudColumns
        '
        Me.nudColumns.Location = New System.Drawing.Point(694, 18)
        Me.nudColumns.Maximum = New Decimal(New Integer() {12, 0, 0, 0})
        Me.nudColumns.Minimum = New Decimal(New Integer() {2, 0, 0, 0})
        Me.nudColumns.Name = "nudColumns"
        Me.nudColumns.Size = New System.Drawing.Size(48, 20)
        Me.nudColumns.TabIndex = 14
        Me.nudColumns.Value = New Decimal(New Integer() {4, 0, 0, 0})
        '
        'lblColumns
        '
        Me.lblColumns.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblColumns.Location = New System.Drawing.Point(590, 22)
        Me.lblColumns.Name = "lblColumns"
        Me.lblColumns.Size = New System.Drawing.Size(100, 16)
        Me.lblColumns.TabIndex = 13
        Me.lblColumns.Text = "Columns Per Page:"
        '
        'drp011
        '
        Me.drp011.AllowDrop = True
        Me.drp011.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.drp011.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.drp011.ColNumber = 11
        Me.drp011.LinNumber = 0
        Me.drp011.Location = New System.Drawing.Point(684, 44)
        Me.drp011.Name = "drp011"
        Me.drp011.ReadOnly = True
        clsRpItem1.Abbreviation = ""
        clsRpItem1.ColNumber = 0
        clsRpItem1.Family = RenbeTix.Support.cEnum.RpItemFamily.[Unknown]
        clsRpItem1.Id = 0
        clsRpItem1.IdItem = 0
        clsRpItem1.Index = 0
        clsRpItem1.LinNumber = 0
        clsRpItem1.RpIdentifier = RenbeTix.Support.cEnum.RpIdentifier.Unknown
        clsRpItem1.Status = RenbeTix.Support.cEnum.Status.None
        clsRpItem1.Title = ""
        Me.drp011.RpItem = clsRpItem1
        Me.drp011.Size = New System.Drawing.Size(58, 20)
        Me.drp011.TabIndex = 12
        Me.drp011.TabStop = False
        Me.drp011.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'drp010
        '
        Me.drp010.AllowDrop = True
        Me.drp010.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.drp010.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.drp010.ColNumber = 10
        Me.drp010.LinNumber = 0
        Me.drp010.Location = New System.Drawing.Point(624, 44)
        Me.drp010.Name = "drp010"
        Me.drp010.ReadOnly = True
        clsRpItem2.Abbreviation = ""
        clsRpItem2.ColNumber = 0
        clsRpItem2.Family = RenbeTix.Support.cEnum.RpItemFamily.[Unknown]
        clsRpItem2.Id = 0
        clsRpItem2.IdItem = 0
        clsRpItem2.Index = 0
        clsRpItem2.LinNumber = 0
        clsRpItem2.RpIdentifier = RenbeTix.Support.cEnum.RpIdentifier.Unknown
        clsRpItem2.Status = RenbeTix.Support.cEnum.Status.None
        clsRpItem2.Title = ""
        Me.drp010.RpItem = clsRpItem2
        Me.drp010.Size = New System.Drawing.Size(58, 20)
        Me.drp010.TabIndex = 11
        Me.drp010.TabStop = False
        Me.drp010.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'drp09
        '
        Me.drp09.AllowDrop = True
        Me.drp09.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.drp09.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.drp09.ColNumber = 9
        Me.drp09.LinNumber = 0
        Me.drp09.Location = New System.Drawing.Point(564, 44)
        Me.drp09.Name = "drp09"
        Me.drp09.ReadOnly = True
        clsRpItem3.Abbreviation = ""
        clsRpItem3.ColNumber = 0
        clsRpItem3.Family = RenbeTix.Support.cEnum.RpItemFamily.[Unknown]
        clsRpItem3.Id = 0
        clsRpItem3.IdItem = 0
        clsRpItem3.Index = 0
        clsRpItem3.LinNumber = 0
        clsRpItem3.RpIdentifier = RenbeTix.Support.cEnum.RpIdentifier.Unknown
        clsRpItem3.Status = RenbeTix.Support.cEnum.Status.None
        clsRpItem3.Title = ""
        Me.drp09.RpItem = clsRpItem3
        Me.drp09.Size = New System.Drawing.Size(58, 20)
        Me.drp09.TabIndex = 10
        Me.drp09.TabStop = False
        Me.drp09.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'drp08
        '
        Me.drp08.AllowDrop = True
        Me.drp08.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.drp08.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.drp08.ColNumber = 8
        Me.drp08.LinNumber = 0
        Me.drp08.Location = New System.Drawing.Point(504, 44)
        Me.drp08.Name = "drp08"
        Me.drp08.ReadOnly = True
        clsRpItem4.Abbreviation = ""
        clsRpItem4.ColNumber = 0
        clsRpItem4.Family = RenbeTix.Support.cEnum.RpItemFamily.[Unknown]
        clsRpItem4.Id = 0
        clsRpItem4.IdItem = 0
        clsRpItem4.Index = 0
        clsRpItem4.LinNumber = 0
        clsRpItem4.RpIdentifier = RenbeTix.Support.cEnum.RpIdentifier.Unknown
        clsRpItem4.Status = RenbeTix.Support.cEnum.Status.None
        clsRpItem4.Title = ""
        Me.drp08.RpItem = clsRpItem4
        Me.drp08.Size = New System.Drawing.Size(58, 20)
        Me.drp08.TabIndex = 9
        Me.drp08.TabStop = False
        Me.drp08.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'drp07
        '
        Me.drp07.AllowDrop = True
        Me.drp07.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.drp07.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.drp07.ColNumber = 7
        Me.drp07.LinNumber = 0
        Me.drp07.Location = New System.Drawing.Point(444, 44)
        Me.drp07.Name = "drp07"
        Me.drp07.ReadOnly = True
        clsRpItem5.Abbreviation = ""
        clsRpItem5.ColNumber = 0
        clsRpItem5.Family = RenbeTix.Support.cEnum.RpItemFamily.[Unknown]
        clsRpItem5.Id = 0
        clsRpItem5.IdItem = 0
        clsRpItem5.Index = 0
        clsRpItem5.LinNumber = 0
        clsRpItem5.RpIdentifier = RenbeTix.Support.cEnum.RpIdentifier.Unknown
        clsRpItem5.Status = RenbeTix.Support.cEnum.Status.None
        clsRpItem5.Title = ""
        Me.drp07.RpItem = clsRpItem5
        Me.drp07.Size = New System.Drawing.Size(58, 20)
        Me.drp07.TabIndex = 8
        Me.drp07.TabStop = False
        Me.drp07.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'drp06
        '
        Me.drp06.AllowDrop = True
        Me.drp06.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.drp06.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.drp06.ColNumber = 6
        Me.drp06.LinNumber = 0
        Me.drp06.Location = New System.Drawing.Point(384, 44)
        Me.drp06.Name = "drp06"
        Me.drp06.ReadOnly = True
        clsRpItem6.Abbreviation = ""
        clsRpItem6.ColNumber = 0
        clsRpItem6.Family = RenbeTix.Support.cEnum.RpItemFamily.[Unknown]
        clsRpItem6.Id = 0
        clsRpItem6.IdItem = 0
        clsRpItem6.Index = 0
        clsRpItem6.LinNumber = 0
        clsRpItem6.RpIdentifier = RenbeTix.Support.cEnum.RpIdentifier.Unknown
        clsRpItem6.Status = RenbeTix.Support.cEnum.Status.None
        clsRpItem6.Title = ""
        Me.drp06.RpItem = clsRpItem6
        Me.drp06.Size = New System.Drawing.Size(58, 20)
        Me.drp06.TabIndex = 7
        Me.drp06.TabStop = False
        Me.drp06.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'drp05
        '
        Me.drp05.AllowDrop = True
        Me.drp05.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.drp05.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.drp05.ColNumber = 5
        Me.drp05.LinNumber = 0
        Me.drp05.Location = New System.Drawing.Point(324, 44)
        Me.drp05.Name = "drp05"
        Me.drp05.ReadOnly = True
        clsRpItem7.Abbreviation = ""
        clsRpItem7.ColNumber = 0
        clsRpItem7.Family = RenbeTix.Support.cEnum.RpItemFamily.[Unknown]
        clsRpItem7.Id = 0
        clsRpItem7.IdItem = 0
        clsRpItem7.Index = 0
        clsRpItem7.LinNumber = 0
        clsRpItem7.RpIdentifier = RenbeTix.Support.cEnum.RpIdentifier.Unknown
        clsRpItem7.Status = RenbeTix.Support.cEnum.Status.None
        clsRpItem7.Title = ""
        Me.drp05.RpItem = clsRpItem7
        Me.drp05.Size = New System.Drawing.Size(58, 20)
        Me.drp05.TabIndex = 6
        Me.drp05.TabStop = False
        Me.drp05.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'drp04
        '
        Me.drp04.AllowDrop = True
        Me.drp04.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.drp04.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.drp04.ColNumber = 4
        Me.drp04.LinNumber = 0
        Me.drp04.Location = New System.Drawing.Point(264, 44)
        Me.drp04.Name = "drp04"
        Me.drp04.ReadOnly = True
        clsRpItem8.Abbreviation = ""
        clsRpItem8.ColNumber = 0
        clsRpItem8.Family = RenbeTix.Support.cEnum.RpItemFamily.[Unknown]
        clsRpItem8.Id = 0
        clsRpItem8.IdItem = 0
        clsRpItem8.Index = 0
        clsRpItem8.LinNumber = 0
        clsRpItem8.RpIdentifier = RenbeTix.Support.cEnum.RpIdentifier.Unknown
        clsRpItem8.Status = RenbeTix.Support.cEnum.Status.None
        clsRpItem8.Title = ""
        Me.drp04.RpItem = clsRpItem8
        Me.drp04.Size = New System.Drawing.Size(58, 20)
        Me.drp04.TabIndex = 5
        Me.drp04.TabStop = False
        Me.drp04.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'drp03
        '
        Me.drp03.AllowDrop = True
        Me.drp03.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.drp03.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.drp03.ColNumber = 3
        Me.drp03.LinNumber = 0
        Me.drp03.Location = New System.Drawing.Point(204, 44)
        Me.drp03.Name = "drp03"
        Me.drp03.ReadOnly = True
        clsRpItem9.Abbreviation = ""
        clsRpItem9.ColNumber = 0
        clsRpItem9.Family = RenbeTix.Support.cEnum.RpItemFamily.[Unknown]
        clsRpItem9.Id = 0
        clsRpItem9.IdItem = 0
        clsRpItem9.Index = 0
        clsRpItem9.LinNumber = 0
        clsRpItem9.RpIdentifier = RenbeTix.Support.cEnum.RpIdentifier.Unknown
        clsRpItem9.Status = RenbeTix.Support.cEnum.Status.None
        clsRpItem9.Title = ""
        Me.drp03.RpItem = clsRpItem9
        Me.drp03.Size = New System.Drawing.Size(58, 20)
        Me.drp03.TabIndex = 4
        Me.drp03.TabStop = False
        Me.drp03.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'drp02
        '
        Me.drp02.AllowDrop = True
        Me.drp02.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.drp02.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.drp02.ColNumber = 2
        Me.drp02.LinNumber = 0
        Me.drp02.Location = New System.Drawing.Point(144, 44)
        Me.drp02.Name = "drp02"
        Me.drp02.ReadOnly = True
        clsRpItem10.Abbreviation = ""
        clsRpItem10.ColNumber = 0
        clsRpItem10.Family = RenbeTix.Support.cEnum.RpItemFamily.[Unknown]
        clsRpItem10.Id = 0
        clsRpItem10.IdItem = 0
        clsRpItem10.Index = 0
        clsRpItem10.LinNumber = 0
        clsRpItem10.RpIdentifier = RenbeTix.Support.cEnum.RpIdentifier.Unknown
        clsRpItem10.Status = RenbeTix.Support.cEnum.Status.None
        clsRpItem10.Title = ""
        Me.drp02.RpItem = clsRpItem10
        Me.drp02.Size = New System.Drawing.Size(58, 20)
        Me.drp02.TabIndex = 3
        Me.drp02.TabStop = False
        Me.drp02.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'drp01
        '
        Me.drp01.AllowDrop = True
        Me.drp01.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.drp01.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.drp01.ColNumber = 1
        Me.drp01.LinNumber = 0
        Me.drp01.Location = New System.Drawing.Point(84, 44)
        Me.drp01.Name = "drp01"
        Me.drp01.ReadOnly = True
        clsRpItem11.Abbreviation = ""
        clsRpItem11.ColNumber = 0
        clsRpItem11.Family = RenbeTix.Support.cEnum.RpItemFamily.[Unknown]
        clsRpItem11.Id = 0
        clsRpItem11.IdItem = 0
        clsRpItem11.Index = 0
        clsRpItem11.LinNumber = 0
        clsRpItem11.RpIdentifier = RenbeTix.Support.cEnum.RpIdentifier.Unknown
        clsRpItem11.Status = RenbeTix.Support.cEnum.Status.None
        clsRpItem11.Title = ""
        Me.drp01.RpItem = clsRpItem11
        Me.drp01.Size = New System.Drawing.Size(58, 20)
        Me.drp01.TabIndex = 2
        Me.drp01.TabStop = False
        Me.drp01.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblHeading
        '
        Me.lblHeading.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblHeading.Location = New System.Drawing.Point(20, 28)
        Me.lblHeading.Name = "lblHeading"
        Me.lblHeading.Size = New System.Drawing.Size(108, 14)
        Me.lblHeading.TabIndex = 0
        Me.lblHeading.Text = "Column Headings:"
        '
        'rdoAutomatic
        '
        Me.rdoAutomatic.AutoSize = True
        Me.rdoAutomatic.Location = New System.Drawing.Point(324, 112)
        Me.rdoAutomatic.Name = "rdoAutomatic"
        Me.rdoAutomatic.Size = New System.Drawing.Size(244, 17)
        Me.rdoAutomatic.TabIndex = 17
        Me.rdoAutomatic.TabStop = True
        Me.rdoAutomatic.Text = "Automatically select employees to be included."
        Me.rdoAutomatic.UseVisualStyleBackColor = True
        '
        'rdoManual
        '
        Me.rdoManual.AutoSize = True
        Me.rdoManual.Location = New System.Drawing.Point(324, 197)
        Me.rdoManual.Name = "rdoManual"
        Me.rdoManual.Size = New System.Drawing.Size(224, 17)
        Me.rdoManual.TabIndex = 20
        Me.rdoManual.TabStop = True
        Me.rdoManual.Text = "Manually select employees to be included."
        Me.rdoManual.UseVisualStyleBackColor = True
        '
        'frmRxLV_Balances_Setup
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(760, 321)
        Me.Controls.Add(Me.rdoManual)
        Me.Controls.Add(Me.rdoAutomatic)
        Me.Controls.Add(Me.chkInSetup)
        Me.Controls.Add(Me.chkInactive)
        Me.Controls.Add(Me.lblEmployee)
        Me.Controls.Add(Me.btnClear)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.lblLv)
        Me.Controls.Add(Me.lstLv)
        Me.Controls.Add(Me.nudColumns)
        Me.Controls.Add(Me.lblColumns)
        Me.Controls.Add(Me.drp011)
        Me.Controls.Add(Me.drp010)
        Me.Controls.Add(Me.drp09)
        Me.Controls.Add(Me.drp08)
        Me.Controls.Add(Me.drp07)
        Me.Controls.Add(Me.drp06)
        Me.Controls.Add(Me.drp05)
        Me.Controls.Add(Me.drp04)
        Me.Controls.Add(Me.drp03)
        Me.Controls.Add(Me.drp02)
        Me.Controls.Add(Me.drp01)
        Me.Controls.Add(Me.lblHeading)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmRxLV_Balances_Setup"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = " Leave Balances Report Setup"
        CType(Me.nudColumns, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents chkInSetup As System.Windows.Forms.CheckBox
    Friend WithEvents chkInactive As System.Windows.Forms.CheckBox
    Friend WithEvents lblEmployee As System.Windows.Forms.Label
    Friend WithEvents btnClear As System.Windows.Forms.Button
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents lblLv As System.Windows.Forms.Label
    Friend WithEvents lstLv As System.Windows.Forms.ListBox
    Friend WithEvents nudColumns As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblColumns As System.Windows.Forms.Label
    Friend WithEvents drp011 As RenbeTix.Controls.DropBox
    Friend WithEvents drp010 As RenbeTix.Controls.DropBox
    Friend WithEvents drp09 As RenbeTix.Controls.DropBox
    Friend WithEvents drp08 As RenbeTix.Controls.DropBox
    Friend WithEvents drp07 As RenbeTix.Controls.DropBox
    Friend WithEvents drp06 As RenbeTix.Controls.DropBox
    Friend WithEvents drp05 As RenbeTix.Controls.DropBox
    Friend WithEvents drp04 As RenbeTix.Controls.DropBox
    Friend WithEvents drp03 As RenbeTix.Controls.DropBox
    Friend WithEvents drp02 As RenbeTix.Controls.DropBox
    Friend WithEvents drp01 As RenbeTix.Controls.DropBox
    Friend WithEvents lblHeading As System.Windows.Forms.Label
    Friend WithEvents rdoAutomatic As System.Windows.Forms.RadioButton
    Friend WithEvents rdoManual As System.Windows.Forms.RadioButton
End Class
End Namespace
