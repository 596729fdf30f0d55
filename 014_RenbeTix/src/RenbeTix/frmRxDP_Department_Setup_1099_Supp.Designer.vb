Namespace RenbeTix
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRxDP_Department_Setup_1099_Supp
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing Then
                If Not (components Is Nothing) Then
                    components.Dispose()
                End If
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
        Dim ListItem1 As clsRpItem = New clsRpItem
        Dim ListItem11 As clsRpItem = New clsRpItem
        Dim ListItem13 As clsRpItem = New clsRpItem
        Dim ListItem14 As clsRpItem = New clsRpItem
        Dim ListItem15 As clsRpItem = New clsRpItem
        Dim ListItem16 As clsRpItem = New clsRpItem
        Dim ListItem17 As clsRpItem = New clsRpItem
        Dim ListItem18 As clsRpItem = New clsRpItem
        Dim ListItem19 As clsRpItem = New clsRpItem
        Dim ListItem10 As clsRpItem = New clsRpItem
        Dim ListItem12 As clsRpItem = New clsRpItem
        Me.lblOther = New System.Windows.Forms.Label
        Me.lblBox = New System.Windows.Forms.Label
        Me.lblTax = New System.Windows.Forms.Label
        Me.lblCmp = New System.Windows.Forms.Label
        Me.lstOther = New System.Windows.Forms.ListBox
        Me.lstBox = New System.Windows.Forms.ListBox
        Me.lstTax = New System.Windows.Forms.ListBox
        Me.lstCmp = New System.Windows.Forms.ListBox
        Me.btnClear = New System.Windows.Forms.Button
        Me.btnHelp = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnOK = New System.Windows.Forms.Button
        Me.chkGrandTotal = New System.Windows.Forms.CheckBox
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
        CType(Me.nudColumns, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblOther
        '
        Me.lblOther.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblOther.Location = New System.Drawing.Point(503, 290)
        Me.lblOther.Name = "lblOther"
        Me.lblOther.Size = New System.Drawing.Size(204, 16)
        Me.lblOther.TabIndex = 80
        Me.lblOther.Text = "Other:"
        '
        'lblBox
        '
        Me.lblBox.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblBox.Location = New System.Drawing.Point(263, 146)
        Me.lblBox.Name = "lblBox"
        Me.lblBox.Size = New System.Drawing.Size(200, 16)
        Me.lblBox.TabIndex = 76
        Me.lblBox.Text = "Form 1099 Box:"
        '
        'lblTax
        '
        Me.lblTax.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblTax.Location = New System.Drawing.Point(503, 146)
        Me.lblTax.Name = "lblTax"
        Me.lblTax.Size = New System.Drawing.Size(200, 16)
        Me.lblTax.TabIndex = 78
        Me.lblTax.Text = "Taxes and Deductions:"
        '
        'lblCmp
        '
        Me.lblCmp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblCmp.Location = New System.Drawing.Point(23, 146)
        Me.lblCmp.Name = "lblCmp"
        Me.lblCmp.Size = New System.Drawing.Size(204, 16)
        Me.lblCmp.TabIndex = 74
        Me.lblCmp.Text = "Compensations:"
        '
        'lstOther
        '
        Me.lstOther.Location = New System.Drawing.Point(499, 306)
        Me.lstOther.Name = "lstOther"
        Me.lstOther.Size = New System.Drawing.Size(228, 121)
        Me.lstOther.TabIndex = 81
        '
        'lstBox
        '
        Me.lstBox.Location = New System.Drawing.Point(259, 162)
        Me.lstBox.Name = "lstBox"
        Me.lstBox.Size = New System.Drawing.Size(228, 264)
        Me.lstBox.TabIndex = 77
        '
        'lstTax
        '
        Me.lstTax.Location = New System.Drawing.Point(499, 162)
        Me.lstTax.Name = "lstTax"
        Me.lstTax.Size = New System.Drawing.Size(228, 121)
        Me.lstTax.TabIndex = 79
        '
        'lstCmp
        '
        Me.lstCmp.Location = New System.Drawing.Point(19, 162)
        Me.lstCmp.Name = "lstCmp"
        Me.lstCmp.Size = New System.Drawing.Size(228, 264)
        Me.lstCmp.TabIndex = 75
        '
        'btnClear
        '
        Me.btnClear.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnClear.Location = New System.Drawing.Point(423, 442)
        Me.btnClear.Name = "btnClear"
        Me.btnClear.Size = New System.Drawing.Size(96, 24)
        Me.btnClear.TabIndex = 71
        Me.btnClear.Text = "Clear"
        '
        'btnHelp
        '
        Me.btnHelp.CausesValidation = False
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnHelp.Location = New System.Drawing.Point(631, 442)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(96, 24)
        Me.btnHelp.TabIndex = 73
        Me.btnHelp.Text = "Help"
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(527, 442)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(96, 24)
        Me.btnCancel.TabIndex = 72
        Me.btnCancel.Text = "Cancel"
        '
        'btnOK
        '
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOK.Location = New System.Drawing.Point(319, 442)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(96, 24)
        Me.btnOK.TabIndex = 70
        Me.btnOK.Text = "OK"
        '
        'chkGrandTotal
        '
        Me.chkGrandTotal.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkGrandTotal.Location = New System.Drawing.Point(522, 86)
        Me.chkGrandTotal.Name = "chkGrandTotal"
        Me.chkGrandTotal.Size = New System.Drawing.Size(216, 16)
        Me.chkGrandTotal.TabIndex = 154
        Me.chkGrandTotal.Text = "Include a grand total."
        '
        'chkSubtotal
        '
        Me.chkSubtotal.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkSubtotal.Location = New System.Drawing.Point(522, 66)
        Me.chkSubtotal.Name = "chkSubtotal"
        Me.chkSubtotal.Size = New System.Drawing.Size(216, 16)
        Me.chkSubtotal.TabIndex = 141
        Me.chkSubtotal.Text = "Include a subtotal for each department."
        '
        'chkPage
        '
        Me.chkPage.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkPage.Location = New System.Drawing.Point(522, 46)
        Me.chkPage.Name = "chkPage"
        Me.chkPage.Size = New System.Drawing.Size(212, 16)
        Me.chkPage.TabIndex = 140
        Me.chkPage.Text = "Print each department on a new page."
        '
        'LinkLabel1
        '
        Me.LinkLabel1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.LinkLabel1.Location = New System.Drawing.Point(388, 88)
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.Size = New System.Drawing.Size(112, 16)
        Me.LinkLabel1.TabIndex = 137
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
        Me.Label1.TabIndex = 135
        Me.Label1.Text = "Breakout by:"
        '
        'lstBreakout
        '
        Me.lstBreakout.Location = New System.Drawing.Point(384, 16)
        Me.lstBreakout.Name = "lstBreakout"
        Me.lstBreakout.SelectionMode = System.Windows.Forms.SelectionMode.None
        Me.lstBreakout.Size = New System.Drawing.Size(120, 69)
        Me.lstBreakout.TabIndex = 136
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
        ListItem1.Abbreviation = ""
        ListItem1.ColNumber = 0
        ListItem1.Family = RenbeTix.Support.cEnum.RpItemFamily.None
        ListItem1.Id = 0
        ListItem1.IdItem = 0
        ListItem1.Index = 0
        ListItem1.LinNumber = 0
        ListItem1.RpIdentifier = RenbeTix.Support.cEnum.RpIdentifier.None
        ListItem1.Status = RenbeTix.Support.cEnum.Status.Absent
        ListItem1.Title = ""
        Me.drp010.RpItem = ListItem1
        Me.drp010.Size = New System.Drawing.Size(62, 20)
        Me.drp010.TabIndex = 153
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
        ListItem11.Abbreviation = ""
        ListItem11.ColNumber = 0
        ListItem11.Family = RenbeTix.Support.cEnum.RpItemFamily.None
        ListItem11.Id = 0
        ListItem11.IdItem = 0
        ListItem11.Index = 0
        ListItem11.LinNumber = 0
        ListItem11.RpIdentifier = RenbeTix.Support.cEnum.RpIdentifier.None
        ListItem11.Status = RenbeTix.Support.cEnum.Status.Absent
        ListItem11.Title = ""
        Me.drp09.RpItem = ListItem11
        Me.drp09.Size = New System.Drawing.Size(62, 20)
        Me.drp09.TabIndex = 152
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
        ListItem13.Abbreviation = ""
        ListItem13.ColNumber = 0
        ListItem13.Family = RenbeTix.Support.cEnum.RpItemFamily.None
        ListItem13.Id = 0
        ListItem13.IdItem = 0
        ListItem13.Index = 0
        ListItem13.LinNumber = 0
        ListItem13.RpIdentifier = RenbeTix.Support.cEnum.RpIdentifier.None
        ListItem13.Status = RenbeTix.Support.cEnum.Status.Absent
        ListItem13.Title = ""
        Me.drp08.RpItem = ListItem13
        Me.drp08.Size = New System.Drawing.Size(62, 20)
        Me.drp08.TabIndex = 151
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
        ListItem14.Abbreviation = ""
        ListItem14.ColNumber = 0
        ListItem14.Family = RenbeTix.Support.cEnum.RpItemFamily.None
        ListItem14.Id = 0
        ListItem14.IdItem = 0
        ListItem14.Index = 0
        ListItem14.LinNumber = 0
        ListItem14.RpIdentifier = RenbeTix.Support.cEnum.RpIdentifier.None
        ListItem14.Status = RenbeTix.Support.cEnum.Status.Absent
        ListItem14.Title = ""
        Me.drp07.RpItem = ListItem14
        Me.drp07.Size = New System.Drawing.Size(62, 20)
        Me.drp07.TabIndex = 150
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
        ListItem15.Abbreviation = ""
        ListItem15.ColNumber = 0
        ListItem15.Family = RenbeTix.Support.cEnum.RpItemFamily.None
        ListItem15.Id = 0
        ListItem15.IdItem = 0
        ListItem15.Index = 0
        ListItem15.LinNumber = 0
        ListItem15.RpIdentifier = RenbeTix.Support.cEnum.RpIdentifier.None
        ListItem15.Status = RenbeTix.Support.cEnum.Status.Absent
        ListItem15.Title = ""
        Me.drp06.RpItem = ListItem15
        Me.drp06.Size = New System.Drawing.Size(62, 20)
        Me.drp06.TabIndex = 149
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
        ListItem16.Abbreviation = ""
        ListItem16.ColNumber = 0
        ListItem16.Family = RenbeTix.Support.cEnum.RpItemFamily.None
        ListItem16.Id = 0
        ListItem16.IdItem = 0
        ListItem16.Index = 0
        ListItem16.LinNumber = 0
        ListItem16.RpIdentifier = RenbeTix.Support.cEnum.RpIdentifier.None
        ListItem16.Status = RenbeTix.Support.cEnum.Status.Absent
        ListItem16.Title = ""
        Me.drp05.RpItem = ListItem16
        Me.drp05.Size = New System.Drawing.Size(62, 20)
        Me.drp05.TabIndex = 148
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
        ListItem17.Abbreviation = ""
        ListItem17.ColNumber = 0
        ListItem17.Family = RenbeTix.Support.cEnum.RpItemFamily.None
        ListItem17.Id = 0
        ListItem17.IdItem = 0
        ListItem17.Index = 0
        ListItem17.LinNumber = 0
        ListItem17.RpIdentifier = RenbeTix.Support.cEnum.RpIdentifier.None
        ListItem17.Status = RenbeTix.Support.cEnum.Status.Absent
        ListItem17.Title = ""
        Me.drp04.RpItem = ListItem17
        Me.drp04.Size = New System.Drawing.Size(62, 20)
        Me.drp04.TabIndex = 147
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
        ListItem18.Abbreviation = ""
        ListItem18.ColNumber = 0
        ListItem18.Family = RenbeTix.Support.cEnum.RpItemFamily.None
        ListItem18.Id = 0
        ListItem18.IdItem = 0
        ListItem18.Index = 0
        ListItem18.LinNumber = 0
        ListItem18.RpIdentifier = RenbeTix.Support.cEnum.RpIdentifier.None
        ListItem18.Status = RenbeTix.Support.cEnum.Status.Absent
        ListItem18.Title = ""
        Me.drp03.RpItem = ListItem18
        Me.drp03.Size = New System.Drawing.Size(62, 20)
        Me.drp03.TabIndex = 146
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
        ListItem19.Abbreviation = ""
        ListItem19.ColNumber = 0
        ListItem19.Family = RenbeTix.Support.cEnum.RpItemFamily.None
        ListItem19.Id = 0
        ListItem19.IdItem = 0
        ListItem19.Index = 0
        ListItem19.LinNumber = 0
        ListItem19.RpIdentifier = RenbeTix.Support.cEnum.RpIdentifier.None
        ListItem19.Status = RenbeTix.Support.cEnum.Status.Absent
        ListItem19.Title = ""
        Me.drp02.RpItem = ListItem19
        Me.drp02.Size = New System.Drawing.Size(62, 20)
        Me.drp02.TabIndex = 145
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
        ListItem10.Abbreviation = ""
        ListItem10.ColNumber = 0
        ListItem10.Family = RenbeTix.Support.cEnum.RpItemFamily.None
        ListItem10.Id = 0
        ListItem10.IdItem = 0
        ListItem10.Index = 0
        ListItem10.LinNumber = 0
        ListItem10.RpIdentifier = RenbeTix.Support.cEnum.RpIdentifier.None
        ListItem10.Status = RenbeTix.Support.cEnum.Status.Absent
        ListItem10.Title = ""
        Me.drp01.RpItem = ListItem10
        Me.drp01.Size = New System.Drawing.Size(62, 20)
        Me.drp01.TabIndex = 144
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
        ListItem12.Abbreviation = ""
        ListItem12.ColNumber = 0
        ListItem12.Family = RenbeTix.Support.cEnum.RpItemFamily.None
        ListItem12.Id = 0
        ListItem12.IdItem = 0
        ListItem12.Index = 0
        ListItem12.LinNumber = 0
        ListItem12.RpIdentifier = RenbeTix.Support.cEnum.RpIdentifier.None
        ListItem12.Status = RenbeTix.Support.cEnum.Status.Absent
        ListItem12.Title = ""
        Me.drp00.RpItem = ListItem12
        Me.drp00.Size = New System.Drawing.Size(62, 20)
        Me.drp00.TabIndex = 143
        Me.drp00.TabStop = False
        '
        'txtButton
        '
        Me.txtButton.Location = New System.Drawing.Point(104, 44)
        Me.txtButton.MaxLength = 12
        Me.txtButton.Name = "txtButton"
        Me.txtButton.Size = New System.Drawing.Size(92, 20)
        Me.txtButton.TabIndex = 134
        '
        'txtTitle
        '
        Me.txtTitle.Location = New System.Drawing.Point(104, 16)
        Me.txtTitle.MaxLength = 30
        Me.txtTitle.Name = "txtTitle"
        Me.txtTitle.Size = New System.Drawing.Size(188, 20)
        Me.txtTitle.TabIndex = 132
        '
        'nudColumns
        '
        Me.nudColumns.Location = New System.Drawing.Point(644, 16)
        Me.nudColumns.Maximum = New Decimal(New Integer() {11, 0, 0, 0})
        Me.nudColumns.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudColumns.Name = "nudColumns"
        Me.nudColumns.Size = New System.Drawing.Size(48, 20)
        Me.nudColumns.TabIndex = 139
        Me.nudColumns.Value = New Decimal(New Integer() {2, 0, 0, 0})
        '
        'lblColumns
        '
        Me.lblColumns.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblColumns.Location = New System.Drawing.Point(540, 20)
        Me.lblColumns.Name = "lblColumns"
        Me.lblColumns.Size = New System.Drawing.Size(100, 16)
        Me.lblColumns.TabIndex = 138
        Me.lblColumns.Text = "Columns Per Page:"
        '
        'lblHeading
        '
        Me.lblHeading.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblHeading.Location = New System.Drawing.Point(22, 98)
        Me.lblHeading.Name = "lblHeading"
        Me.lblHeading.Size = New System.Drawing.Size(108, 14)
        Me.lblHeading.TabIndex = 142
        Me.lblHeading.Text = "Column Headings:"
        '
        'lblButton
        '
        Me.lblButton.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblButton.Location = New System.Drawing.Point(16, 48)
        Me.lblButton.Name = "lblButton"
        Me.lblButton.Size = New System.Drawing.Size(84, 16)
        Me.lblButton.TabIndex = 133
        Me.lblButton.Text = "Button Caption:"
        '
        'lblTitle
        '
        Me.lblTitle.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblTitle.Location = New System.Drawing.Point(16, 20)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(83, 16)
        Me.lblTitle.TabIndex = 131
        Me.lblTitle.Text = "Report Title:"
        '
        'frmRxDP_Department_Setup_1099_Supp
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(746, 476)
        Me.Controls.Add(Me.chkGrandTotal)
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
        Me.Controls.Add(Me.lblOther)
        Me.Controls.Add(Me.lblBox)
        Me.Controls.Add(Me.lblTax)
        Me.Controls.Add(Me.lblCmp)
        Me.Controls.Add(Me.lstOther)
        Me.Controls.Add(Me.lstBox)
        Me.Controls.Add(Me.lstTax)
        Me.Controls.Add(Me.lstCmp)
        Me.Controls.Add(Me.btnClear)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmRxDP_Department_Setup_1099_Supp"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = " Form 1099 Department / Job Costing Supplemental Report Setup"
        CType(Me.nudColumns, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblOther As System.Windows.Forms.Label
    Friend WithEvents lblBox As System.Windows.Forms.Label
    Friend WithEvents lblTax As System.Windows.Forms.Label
    Friend WithEvents lblCmp As System.Windows.Forms.Label
    Friend WithEvents lstOther As System.Windows.Forms.ListBox
    Friend WithEvents lstBox As System.Windows.Forms.ListBox
    Friend WithEvents lstTax As System.Windows.Forms.ListBox
    Friend WithEvents lstCmp As System.Windows.Forms.ListBox
    Friend WithEvents btnClear As System.Windows.Forms.Button
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents chkGrandTotal As System.Windows.Forms.CheckBox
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
End Class
End Namespace
