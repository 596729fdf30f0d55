Namespace RenbeTix
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRxDP_Department_Setup_Supp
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
        Dim ItemInstance1 As New clsRpItem
        Dim ItemInstance2 As New clsRpItem
        Dim ItemInstance3 As New clsRpItem
        Dim ItemInstance4 As New clsRpItem
        Dim ItemInstance5 As New clsRpItem
        Dim ItemInstance6 As New clsRpItem
        Dim ItemInstance7 As New clsRpItem
        Dim ItemInstance8 As New clsRpItem
        Dim ItemInstance9 As New clsRpItem
        Dim ItemInstance10 As New clsRpItem
        Dim ItemInstance11 As New clsRpItem
        Me.chkSubtotal = New System.Windows.Forms.CheckBox
        Me.chkPage = New System.Windows.Forms.CheckBox
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel
        Me.Label1 = New System.Windows.Forms.Label
        Me.lstBreakout = New System.Windows.Forms.ListBox
        Me.drp010 = New RenbeTix.Controls.DropBox
        Me.drp09 = New RenbeTix.Controls.DropBox
        Me.drp08 = New RenbeTix.Controls.DropBox
        Me.drp07 = New RenbeTix.Controls.DropBox
        Me.drp06 = New RenbeTix.Controls.DropBox
        Me.drp05 = New RenbeTix.Controls.DropBox
        Me.drp04 = New RenbeTix.Controls.DropBox
        Me.drp03 = New RenbeTix.Controls.DropBox
        Me.drp02 = New RenbeTix.Controls.DropBox
        Me.drp01 = New RenbeTix.Controls.DropBox
        Me.drp00 = New RenbeTix.Controls.DropBox
        Me.txtButton = New System.Windows.Forms.TextBox
        Me.txtTitle = New System.Windows.Forms.TextBox
        Me.nudColumns = New System.Windows.Forms.NumericUpDown
        Me.lblColumns = New System.Windows.Forms.Label
        Me.lblHeading = New System.Windows.Forms.Label
        Me.lblButton = New System.Windows.Forms.Label
        Me.lblTitle = New System.Windows.Forms.Label
        Me.btnClear = New System.Windows.Forms.Button
        Me.btnHelp = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnOK = New System.Windows.Forms.Button
        Me.lblOther = New System.Windows.Forms.Label
        Me.lblLv = New System.Windows.Forms.Label
        Me.lblDed = New System.Windows.Forms.Label
        Me.lblInc = New System.Windows.Forms.Label
        Me.lstOther = New System.Windows.Forms.ListBox
        Me.lstLv = New System.Windows.Forms.ListBox
        Me.lstDed = New System.Windows.Forms.ListBox
        Me.lstInc = New System.Windows.Forms.ListBox
        Me.chkGrandTotal = New System.Windows.Forms.CheckBox
        CType(Me.nudColumns, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'chkSubtotal
        '
        Me.chkSubtotal.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkSubtotal.Location = New System.Drawing.Point(522, 66)
        Me.chkSubtotal.Name = "chkSubtotal"
        Me.chkSubtotal.Size = New System.Drawing.Size(216, 16)
        Me.chkSubtotal.TabIndex = 96
        Me.chkSubtotal.Text = "Include a subtotal for each department."
        '
        'chkPage
        '
        Me.chkPage.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkPage.Location = New System.Drawing.Point(522, 46)
        Me.chkPage.Name = "chkPage"
        Me.chkPage.Size = New System.Drawing.Size(212, 16)
        Me.chkPage.TabIndex = 95
        Me.chkPage.Text = "Print each department on a new page."
        '
        'LinkLabel1
        '
        Me.LinkLabel1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.LinkLabel1.Location = New System.Drawing.Point(388, 88)
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.Size = New System.Drawing.Size(112, 16)
        Me.LinkLabel1.TabIndex = 90
        Me.LinkLabel1.TabStop = True
        Me.LinkLabel1.Text = "Modify Breakout"
        Me.LinkLabel1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label1
        '
        Me.Label1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label1.Location = New System.Drawing.Point(312, 20)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(68, 16)
        Me.Label1.TabIndex = 88
        Me.Label1.Text = "Breakout by:"
        '
        'lstBreakout
        '
        Me.lstBreakout.Location = New System.Drawing.Point(384, 16)
        Me.lstBreakout.Name = "lstBreakout"
        Me.lstBreakout.SelectionMode = System.Windows.Forms.SelectionMode.None
        Me.lstBreakout.Size = New System.Drawing.Size(120, 69)
        Me.lstBreakout.TabIndex = 89
        Me.lstBreakout.TabStop = False
        '
        'drp010
        '
        Me.drp010.AllowDrop = True
        Me.drp010.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.drp010.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.drp010.ColNumber = 10
        Me.drp010.LinNumber = 0
        Me.drp010.Location = New System.Drawing.Point(662, 114)
        Me.drp010.Name = "drp010"
        Me.drp010.ReadOnly = True
        ItemInstance1.Abbreviation = ""
        ItemInstance1.ColNumber = 0
        ItemInstance1.Family = CType(0, RenbeTix.Support.cEnum.RpItemFamily)
        ItemInstance1.Id = 0
        ItemInstance1.IdItem = 0
        ItemInstance1.Index = 0
        ItemInstance1.LinNumber = 0
        ItemInstance1.RpIdentifier = CType(0, RenbeTix.Support.cEnum.RpIdentifier)
        ItemInstance1.Status = CType(6, RenbeTix.Support.cEnum.Status)
        ItemInstance1.Title = ""
        Me.drp010.RpItem = ItemInstance1
        Me.drp010.Size = New System.Drawing.Size(62, 20)
        Me.drp010.TabIndex = 108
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
        Me.drp09.Location = New System.Drawing.Point(598, 114)
        Me.drp09.Name = "drp09"
        Me.drp09.ReadOnly = True
        ItemInstance2.Abbreviation = ""
        ItemInstance2.ColNumber = 0
        ItemInstance2.Family = CType(0, RenbeTix.Support.cEnum.RpItemFamily)
        ItemInstance2.Id = 0
        ItemInstance2.IdItem = 0
        ItemInstance2.Index = 0
        ItemInstance2.LinNumber = 0
        ItemInstance2.RpIdentifier = CType(0, RenbeTix.Support.cEnum.RpIdentifier)
        ItemInstance2.Status = CType(6, RenbeTix.Support.cEnum.Status)
        ItemInstance2.Title = ""
        Me.drp09.RpItem = ItemInstance2
        Me.drp09.Size = New System.Drawing.Size(62, 20)
        Me.drp09.TabIndex = 107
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
        Me.drp08.Location = New System.Drawing.Point(534, 114)
        Me.drp08.Name = "drp08"
        Me.drp08.ReadOnly = True
        ItemInstance3.Abbreviation = ""
        ItemInstance3.ColNumber = 0
        ItemInstance3.Family = CType(0, RenbeTix.Support.cEnum.RpItemFamily)
        ItemInstance3.Id = 0
        ItemInstance3.IdItem = 0
        ItemInstance3.Index = 0
        ItemInstance3.LinNumber = 0
        ItemInstance3.RpIdentifier = CType(0, RenbeTix.Support.cEnum.RpIdentifier)
        ItemInstance3.Status = CType(6, RenbeTix.Support.cEnum.Status)
        ItemInstance3.Title = ""
        Me.drp08.RpItem = ItemInstance3
        Me.drp08.Size = New System.Drawing.Size(62, 20)
        Me.drp08.TabIndex = 106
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
        Me.drp07.Location = New System.Drawing.Point(470, 114)
        Me.drp07.Name = "drp07"
        Me.drp07.ReadOnly = True
        ItemInstance4.Abbreviation = ""
        ItemInstance4.ColNumber = 0
        ItemInstance4.Family = CType(0, RenbeTix.Support.cEnum.RpItemFamily)
        ItemInstance4.Id = 0
        ItemInstance4.IdItem = 0
        ItemInstance4.Index = 0
        ItemInstance4.LinNumber = 0
        ItemInstance4.RpIdentifier = CType(0, RenbeTix.Support.cEnum.RpIdentifier)
        ItemInstance4.Status = CType(6, RenbeTix.Support.cEnum.Status)
        ItemInstance4.Title = ""
        Me.drp07.RpItem = ItemInstance4
        Me.drp07.Size = New System.Drawing.Size(62, 20)
        Me.drp07.TabIndex = 105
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
        Me.drp06.Location = New System.Drawing.Point(406, 114)
        Me.drp06.Name = "drp06"
        Me.drp06.ReadOnly = True
        ItemInstance5.Abbreviation = ""
        ItemInstance5.ColNumber = 0
        ItemInstance5.Family = CType(0, RenbeTix.Support.cEnum.RpItemFamily)
        ItemInstance5.Id = 0
        ItemInstance5.IdItem = 0
        ItemInstance5.Index = 0
        ItemInstance5.LinNumber = 0
        ItemInstance5.RpIdentifier = CType(0, RenbeTix.Support.cEnum.RpIdentifier)
        ItemInstance5.Status = CType(6, RenbeTix.Support.cEnum.Status)
        ItemInstance5.Title = ""
        Me.drp06.RpItem = ItemInstance5
        Me.drp06.Size = New System.Drawing.Size(62, 20)
        Me.drp06.TabIndex = 104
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
        Me.drp05.Location = New System.Drawing.Point(342, 114)
        Me.drp05.Name = "drp05"
        Me.drp05.ReadOnly = True
        ItemInstance6.Abbreviation = ""
        ItemInstance6.ColNumber = 0
        ItemInstance6.Family = CType(0, RenbeTix.Support.cEnum.RpItemFamily)
        ItemInstance6.Id = 0
        ItemInstance6.IdItem = 0
        ItemInstance6.Index = 0
        ItemInstance6.LinNumber = 0
        ItemInstance6.RpIdentifier = CType(0, RenbeTix.Support.cEnum.RpIdentifier)
        ItemInstance6.Status = CType(6, RenbeTix.Support.cEnum.Status)
        ItemInstance6.Title = ""
        Me.drp05.RpItem = ItemInstance6
        Me.drp05.Size = New System.Drawing.Size(62, 20)
        Me.drp05.TabIndex = 103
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
        Me.drp04.Location = New System.Drawing.Point(278, 114)
        Me.drp04.Name = "drp04"
        Me.drp04.ReadOnly = True
        ItemInstance7.Abbreviation = ""
        ItemInstance7.ColNumber = 0
        ItemInstance7.Family = CType(0, RenbeTix.Support.cEnum.RpItemFamily)
        ItemInstance7.Id = 0
        ItemInstance7.IdItem = 0
        ItemInstance7.Index = 0
        ItemInstance7.LinNumber = 0
        ItemInstance7.RpIdentifier = CType(0, RenbeTix.Support.cEnum.RpIdentifier)
        ItemInstance7.Status = CType(6, RenbeTix.Support.cEnum.Status)
        ItemInstance7.Title = ""
        Me.drp04.RpItem = ItemInstance7
        Me.drp04.Size = New System.Drawing.Size(62, 20)
        Me.drp04.TabIndex = 102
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
        Me.drp03.Location = New System.Drawing.Point(214, 114)
        Me.drp03.Name = "drp03"
        Me.drp03.ReadOnly = True
        ItemInstance8.Abbreviation = ""
        ItemInstance8.ColNumber = 0
        ItemInstance8.Family = CType(0, RenbeTix.Support.cEnum.RpItemFamily)
        ItemInstance8.Id = 0
        ItemInstance8.IdItem = 0
        ItemInstance8.Index = 0
        ItemInstance8.LinNumber = 0
        ItemInstance8.RpIdentifier = CType(0, RenbeTix.Support.cEnum.RpIdentifier)
        ItemInstance8.Status = CType(6, RenbeTix.Support.cEnum.Status)
        ItemInstance8.Title = ""
        Me.drp03.RpItem = ItemInstance8
        Me.drp03.Size = New System.Drawing.Size(62, 20)
        Me.drp03.TabIndex = 101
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
        Me.drp02.Location = New System.Drawing.Point(150, 114)
        Me.drp02.Name = "drp02"
        Me.drp02.ReadOnly = True
        ItemInstance9.Abbreviation = ""
        ItemInstance9.ColNumber = 0
        ItemInstance9.Family = CType(0, RenbeTix.Support.cEnum.RpItemFamily)
        ItemInstance9.Id = 0
        ItemInstance9.IdItem = 0
        ItemInstance9.Index = 0
        ItemInstance9.LinNumber = 0
        ItemInstance9.RpIdentifier = CType(0, RenbeTix.Support.cEnum.RpIdentifier)
        ItemInstance9.Status = CType(6, RenbeTix.Support.cEnum.Status)
        ItemInstance9.Title = ""
        Me.drp02.RpItem = ItemInstance9
        Me.drp02.Size = New System.Drawing.Size(62, 20)
        Me.drp02.TabIndex = 100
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
        Me.drp01.Location = New System.Drawing.Point(86, 114)
        Me.drp01.Name = "drp01"
        Me.drp01.ReadOnly = True
        ItemInstance10.Abbreviation = ""
        ItemInstance10.ColNumber = 0
        ItemInstance10.Family = CType(0, RenbeTix.Support.cEnum.RpItemFamily)
        ItemInstance10.Id = 0
        ItemInstance10.IdItem = 0
        ItemInstance10.Index = 0
        ItemInstance10.LinNumber = 0
        ItemInstance10.RpIdentifier = CType(0, RenbeTix.Support.cEnum.RpIdentifier)
        ItemInstance10.Status = CType(6, RenbeTix.Support.cEnum.Status)
        ItemInstance10.Title = ""
        Me.drp01.RpItem = ItemInstance10
        Me.drp01.Size = New System.Drawing.Size(62, 20)
        Me.drp01.TabIndex = 99
        Me.drp01.TabStop = False
        Me.drp01.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'drp00
        '
        Me.drp00.AllowDrop = True
        Me.drp00.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.drp00.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.drp00.ColNumber = 0
        Me.drp00.LinNumber = 0
        Me.drp00.Location = New System.Drawing.Point(22, 114)
        Me.drp00.Name = "drp00"
        Me.drp00.ReadOnly = True
        ItemInstance11.Abbreviation = ""
        ItemInstance11.ColNumber = 0
        ItemInstance11.Family = CType(0, RenbeTix.Support.cEnum.RpItemFamily)
        ItemInstance11.Id = 0
        ItemInstance11.IdItem = 0
        ItemInstance11.Index = 0
        ItemInstance11.LinNumber = 0
        ItemInstance11.RpIdentifier = CType(0, RenbeTix.Support.cEnum.RpIdentifier)
        ItemInstance11.Status = CType(6, RenbeTix.Support.cEnum.Status)
        ItemInstance11.Title = ""
        Me.drp00.RpItem = ItemInstance11
        Me.drp00.Size = New System.Drawing.Size(62, 20)
        Me.drp00.TabIndex = 98
        Me.drp00.TabStop = False
        '
        'txtButton
        '
        Me.txtButton.Location = New System.Drawing.Point(104, 44)
        Me.txtButton.MaxLength = 12
        Me.txtButton.Name = "txtButton"
        Me.txtButton.Size = New System.Drawing.Size(92, 20)
        Me.txtButton.TabIndex = 87
        '
        'txtTitle
        '
        Me.txtTitle.Location = New System.Drawing.Point(104, 16)
        Me.txtTitle.MaxLength = 30
        Me.txtTitle.Name = "txtTitle"
        Me.txtTitle.Size = New System.Drawing.Size(188, 20)
        Me.txtTitle.TabIndex = 85
        '
        'nudColumns
        '
        Me.nudColumns.Location = New System.Drawing.Point(644, 16)
        Me.nudColumns.Maximum = New Decimal(New Integer() {11, 0, 0, 0})
        Me.nudColumns.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudColumns.Name = "nudColumns"
        Me.nudColumns.Size = New System.Drawing.Size(48, 20)
        Me.nudColumns.TabIndex = 94
        Me.nudColumns.Value = New Decimal(New Integer() {2, 0, 0, 0})
        '
        'lblColumns
        '
        Me.lblColumns.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblColumns.Location = New System.Drawing.Point(540, 20)
        Me.lblColumns.Name = "lblColumns"
        Me.lblColumns.Size = New System.Drawing.Size(100, 16)
        Me.lblColumns.TabIndex = 93
        Me.lblColumns.Text = "Columns Per Page:"
        '
        'lblHeading
        '
        Me.lblHeading.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblHeading.Location = New System.Drawing.Point(22, 98)
        Me.lblHeading.Name = "lblHeading"
        Me.lblHeading.Size = New System.Drawing.Size(108, 14)
        Me.lblHeading.TabIndex = 97
        Me.lblHeading.Text = "Column Headings:"
        '
        'lblButton
        '
        Me.lblButton.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblButton.Location = New System.Drawing.Point(16, 48)
        Me.lblButton.Name = "lblButton"
        Me.lblButton.Size = New System.Drawing.Size(84, 16)
        Me.lblButton.TabIndex = 86
        Me.lblButton.Text = "Button Caption:"
        '
        'lblTitle
        '
        Me.lblTitle.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblTitle.Location = New System.Drawing.Point(16, 20)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(83, 16)
        Me.lblTitle.TabIndex = 84
        Me.lblTitle.Text = "Report Title:"
        '
        'btnClear
        '
        Me.btnClear.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnClear.Location = New System.Drawing.Point(424, 442)
        Me.btnClear.Name = "btnClear"
        Me.btnClear.Size = New System.Drawing.Size(96, 24)
        Me.btnClear.TabIndex = 127
        Me.btnClear.Text = "Clear"
        '
        'btnHelp
        '
        Me.btnHelp.CausesValidation = False
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnHelp.Location = New System.Drawing.Point(632, 442)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(96, 24)
        Me.btnHelp.TabIndex = 129
        Me.btnHelp.Text = "Help"
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(528, 442)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(96, 24)
        Me.btnCancel.TabIndex = 128
        Me.btnCancel.Text = "Cancel"
        '
        'btnOK
        '
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOK.Location = New System.Drawing.Point(320, 442)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(96, 24)
        Me.btnOK.TabIndex = 126
        Me.btnOK.Text = "OK"
        '
        'lblOther
        '
        Me.lblOther.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblOther.Location = New System.Drawing.Point(503, 290)
        Me.lblOther.Name = "lblOther"
        Me.lblOther.Size = New System.Drawing.Size(204, 16)
        Me.lblOther.TabIndex = 124
        Me.lblOther.Text = "Other:"
        '
        'lblLv
        '
        Me.lblLv.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblLv.Location = New System.Drawing.Point(503, 146)
        Me.lblLv.Name = "lblLv"
        Me.lblLv.Size = New System.Drawing.Size(200, 16)
        Me.lblLv.TabIndex = 122
        Me.lblLv.Text = "Leave:"
        '
        'lblDed
        '
        Me.lblDed.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblDed.Location = New System.Drawing.Point(263, 146)
        Me.lblDed.Name = "lblDed"
        Me.lblDed.Size = New System.Drawing.Size(200, 16)
        Me.lblDed.TabIndex = 120
        Me.lblDed.Text = "Taxes and Deductions:"
        '
        'lblInc
        '
        Me.lblInc.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblInc.Location = New System.Drawing.Point(23, 146)
        Me.lblInc.Name = "lblInc"
        Me.lblInc.Size = New System.Drawing.Size(204, 16)
        Me.lblInc.TabIndex = 118
        Me.lblInc.Text = "Incomes:"
        '
        'lstOther
        '
        Me.lstOther.Location = New System.Drawing.Point(499, 306)
        Me.lstOther.Name = "lstOther"
        Me.lstOther.Size = New System.Drawing.Size(228, 121)
        Me.lstOther.TabIndex = 125
        '
        'lstLv
        '
        Me.lstLv.Location = New System.Drawing.Point(499, 162)
        Me.lstLv.Name = "lstLv"
        Me.lstLv.Size = New System.Drawing.Size(228, 121)
        Me.lstLv.TabIndex = 123
        '
        'lstDed
        '
        Me.lstDed.Location = New System.Drawing.Point(259, 162)
        Me.lstDed.Name = "lstDed"
        Me.lstDed.Size = New System.Drawing.Size(228, 264)
        Me.lstDed.TabIndex = 121
        '
        'lstInc
        '
        Me.lstInc.Location = New System.Drawing.Point(19, 162)
        Me.lstInc.Name = "lstInc"
        Me.lstInc.Size = New System.Drawing.Size(228, 264)
        Me.lstInc.TabIndex = 119
        '
        'chkGrandTotal
        '
        Me.chkGrandTotal.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkGrandTotal.Location = New System.Drawing.Point(522, 86)
        Me.chkGrandTotal.Name = "chkGrandTotal"
        Me.chkGrandTotal.Size = New System.Drawing.Size(216, 16)
        Me.chkGrandTotal.TabIndex = 130
        Me.chkGrandTotal.Text = "Include a grand total."
        '
        'frmRxDP_Department_Setup_Supp
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(746, 476)
        Me.Controls.Add(Me.chkGrandTotal)
        Me.Controls.Add(Me.btnClear)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.lblOther)
        Me.Controls.Add(Me.lblLv)
        Me.Controls.Add(Me.lblDed)
        Me.Controls.Add(Me.lblInc)
        Me.Controls.Add(Me.lstOther)
        Me.Controls.Add(Me.lstLv)
        Me.Controls.Add(Me.lstDed)
        Me.Controls.Add(Me.lstInc)
        Me.Controls.Add(Me.chkSubtotal)
        Me.Controls.Add(Me.chkPage)
        Me.Controls.Add(Me.LinkLabel1)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lstBreakout)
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
        Me.Controls.Add(Me.drp00)
        Me.Controls.Add(Me.txtButton)
        Me.Controls.Add(Me.txtTitle)
        Me.Controls.Add(Me.nudColumns)
        Me.Controls.Add(Me.lblColumns)
        Me.Controls.Add(Me.lblHeading)
        Me.Controls.Add(Me.lblButton)
        Me.Controls.Add(Me.lblTitle)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmRxDP_Department_Setup_Supp"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = " Department / Job Costing Single Line Report Setup"
        CType(Me.nudColumns, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents chkSubtotal As System.Windows.Forms.CheckBox
    Friend WithEvents chkPage As System.Windows.Forms.CheckBox
    Friend WithEvents LinkLabel1 As System.Windows.Forms.LinkLabel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lstBreakout As System.Windows.Forms.ListBox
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
    Friend WithEvents drp00 As RenbeTix.Controls.DropBox
    Friend WithEvents txtButton As System.Windows.Forms.TextBox
    Friend WithEvents txtTitle As System.Windows.Forms.TextBox
    Friend WithEvents nudColumns As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblColumns As System.Windows.Forms.Label
    Friend WithEvents lblHeading As System.Windows.Forms.Label
    Friend WithEvents lblButton As System.Windows.Forms.Label
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents btnClear As System.Windows.Forms.Button
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents lblOther As System.Windows.Forms.Label
    Friend WithEvents lblLv As System.Windows.Forms.Label
    Friend WithEvents lblDed As System.Windows.Forms.Label
    Friend WithEvents lblInc As System.Windows.Forms.Label
    Friend WithEvents lstOther As System.Windows.Forms.ListBox
    Friend WithEvents lstLv As System.Windows.Forms.ListBox
    Friend WithEvents lstDed As System.Windows.Forms.ListBox
    Friend WithEvents lstInc As System.Windows.Forms.ListBox
    Friend WithEvents chkGrandTotal As System.Windows.Forms.CheckBox
End Class
End Namespace
