Namespace RenbeTix
Partial Class frmRxMN_Management_Setup_1099
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  Do not modify it
    'using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmRxMN_Management_Setup_1099))
        Dim clsRpItem1 As RenbeTix.Support.clsRpItem = New RenbeTix.Support.clsRpItem
        Dim clsRpItem2 As RenbeTix.Support.clsRpItem = New RenbeTix.Support.clsRpItem
        Dim clsRpItem3 As RenbeTix.Support.clsRpItem = New RenbeTix.Support.clsRpItem
        Dim clsRpItem4 As RenbeTix.Support.clsRpItem = New RenbeTix.Support.clsRpItem
        Dim clsRpItem5 As RenbeTix.Support.clsRpItem = New RenbeTix.Support.clsRpItem
        Dim clsRpItem6 As RenbeTix.Support.clsRpItem = New RenbeTix.Support.clsRpItem
        Dim clsRpItem7 As RenbeTix.Support.clsRpItem = New RenbeTix.Support.clsRpItem
        Dim clsRpItem8 As RenbeTix.Support.clsRpItem = New RenbeTix.Support.clsRpItem
        Dim clsRpItem9 As RenbeTix.Support.clsRpItem = New RenbeTix.Support.clsRpItem
        Dim clsRpItem10 As RenbeTix.Support.clsRpItem = New RenbeTix.Support.clsRpItem
        Dim clsRpItem11 As RenbeTix.Support.clsRpItem = New RenbeTix.Support.clsRpItem
        Dim clsRpItem12 As RenbeTix.Support.clsRpItem = New RenbeTix.Support.clsRpItem
        Dim clsRpItem13 As RenbeTix.Support.clsRpItem = New RenbeTix.Support.clsRpItem
        Dim clsRpItem14 As RenbeTix.Support.clsRpItem = New RenbeTix.Support.clsRpItem
        Dim clsRpItem15 As RenbeTix.Support.clsRpItem = New RenbeTix.Support.clsRpItem
        Dim clsRpItem16 As RenbeTix.Support.clsRpItem = New RenbeTix.Support.clsRpItem
        Dim clsRpItem17 As RenbeTix.Support.clsRpItem = New RenbeTix.Support.clsRpItem
        Dim clsRpItem18 As RenbeTix.Support.clsRpItem = New RenbeTix.Support.clsRpItem
        Dim clsRpItem19 As RenbeTix.Support.clsRpItem = New RenbeTix.Support.clsRpItem
        Dim clsRpItem20 As RenbeTix.Support.clsRpItem = New RenbeTix.Support.clsRpItem
        Dim clsRpItem21 As RenbeTix.Support.clsRpItem = New RenbeTix.Support.clsRpItem
        Dim clsRpItem22 As RenbeTix.Support.clsRpItem = New RenbeTix.Support.clsRpItem
        Dim clsRpItem23 As RenbeTix.Support.clsRpItem = New RenbeTix.Support.clsRpItem
        Dim clsRpItem24 As RenbeTix.Support.clsRpItem = New RenbeTix.Support.clsRpItem
        Dim clsRpItem25 As RenbeTix.Support.clsRpItem = New RenbeTix.Support.clsRpItem
        Dim clsRpItem26 As RenbeTix.Support.clsRpItem = New RenbeTix.Support.clsRpItem
        Dim clsRpItem27 As RenbeTix.Support.clsRpItem = New RenbeTix.Support.clsRpItem
        Dim clsRpItem28 As RenbeTix.Support.clsRpItem = New RenbeTix.Support.clsRpItem
        Dim clsRpItem29 As RenbeTix.Support.clsRpItem = New RenbeTix.Support.clsRpItem
        Dim clsRpItem30 As RenbeTix.Support.clsRpItem = New RenbeTix.Support.clsRpItem
        Dim clsRpItem31 As RenbeTix.Support.clsRpItem = New RenbeTix.Support.clsRpItem
        Dim clsRpItem32 As RenbeTix.Support.clsRpItem = New RenbeTix.Support.clsRpItem
        Dim clsRpItem33 As RenbeTix.Support.clsRpItem = New RenbeTix.Support.clsRpItem
        Dim clsRpItem34 As RenbeTix.Support.clsRpItem = New RenbeTix.Support.clsRpItem
        Dim clsRpItem35 As RenbeTix.Support.clsRpItem = New RenbeTix.Support.clsRpItem
        Dim clsRpItem36 As RenbeTix.Support.clsRpItem = New RenbeTix.Support.clsRpItem
        Me.lblDed = New System.Windows.Forms.Label
        Me.lstDed = New System.Windows.Forms.ListBox
        Me.lblTax = New System.Windows.Forms.Label
        Me.lstTax = New System.Windows.Forms.ListBox
        Me.lblCmp = New System.Windows.Forms.Label
        Me.lstCmp = New System.Windows.Forms.ListBox
        Me.lblMan = New System.Windows.Forms.Label
        Me.btnRight = New System.Windows.Forms.Button
        Me.btnLeft = New System.Windows.Forms.Button
        Me.rptRight = New RenbeTix.Controls.RepeatButton
        Me.rptLeft = New RenbeTix.Controls.RepeatButton
        Me.pnlOut = New System.Windows.Forms.Panel
        Me.pnlIn = New System.Windows.Forms.Panel
        Me.lbl09 = New System.Windows.Forms.Label
        Me.drp09 = New RenbeTix.Controls.DropBox
        Me.lbl10 = New System.Windows.Forms.Label
        Me.drp10 = New RenbeTix.Controls.DropBox
        Me.lbl08 = New System.Windows.Forms.Label
        Me.drp08 = New RenbeTix.Controls.DropBox
        Me.lbl07 = New System.Windows.Forms.Label
        Me.drp07 = New RenbeTix.Controls.DropBox
        Me.lbl06 = New System.Windows.Forms.Label
        Me.drp06 = New RenbeTix.Controls.DropBox
        Me.lbl05 = New System.Windows.Forms.Label
        Me.drp05 = New RenbeTix.Controls.DropBox
        Me.lbl04 = New System.Windows.Forms.Label
        Me.drp04 = New RenbeTix.Controls.DropBox
        Me.lbl03 = New System.Windows.Forms.Label
        Me.drp03 = New RenbeTix.Controls.DropBox
        Me.lbl02 = New System.Windows.Forms.Label
        Me.lbl01 = New System.Windows.Forms.Label
        Me.lbl00 = New System.Windows.Forms.Label
        Me.drp02 = New RenbeTix.Controls.DropBox
        Me.drp01 = New RenbeTix.Controls.DropBox
        Me.drp00 = New RenbeTix.Controls.DropBox
        Me.lbl11 = New System.Windows.Forms.Label
        Me.drp11 = New RenbeTix.Controls.DropBox
        Me.drp12 = New RenbeTix.Controls.DropBox
        Me.lbl12 = New System.Windows.Forms.Label
        Me.lbl13 = New System.Windows.Forms.Label
        Me.drp13 = New RenbeTix.Controls.DropBox
        Me.lbl14 = New System.Windows.Forms.Label
        Me.drp14 = New RenbeTix.Controls.DropBox
        Me.drp15 = New RenbeTix.Controls.DropBox
        Me.lbl15 = New System.Windows.Forms.Label
        Me.drp16 = New RenbeTix.Controls.DropBox
        Me.lbl16 = New System.Windows.Forms.Label
        Me.drp17 = New RenbeTix.Controls.DropBox
        Me.lbl17 = New System.Windows.Forms.Label
        Me.lbl18 = New System.Windows.Forms.Label
        Me.drp18 = New RenbeTix.Controls.DropBox
        Me.lbl19 = New System.Windows.Forms.Label
        Me.drp19 = New RenbeTix.Controls.DropBox
        Me.drp20 = New RenbeTix.Controls.DropBox
        Me.lbl20 = New System.Windows.Forms.Label
        Me.lbl21 = New System.Windows.Forms.Label
        Me.drp21 = New RenbeTix.Controls.DropBox
        Me.lbl22 = New System.Windows.Forms.Label
        Me.drp22 = New RenbeTix.Controls.DropBox
        Me.lbl23 = New System.Windows.Forms.Label
        Me.drp23 = New RenbeTix.Controls.DropBox
        Me.lbl24 = New System.Windows.Forms.Label
        Me.drp24 = New RenbeTix.Controls.DropBox
        Me.lbl25 = New System.Windows.Forms.Label
        Me.drp25 = New RenbeTix.Controls.DropBox
        Me.lbl26 = New System.Windows.Forms.Label
        Me.drp26 = New RenbeTix.Controls.DropBox
        Me.lbl27 = New System.Windows.Forms.Label
        Me.drp27 = New RenbeTix.Controls.DropBox
        Me.lbl28 = New System.Windows.Forms.Label
        Me.drp28 = New RenbeTix.Controls.DropBox
        Me.lbl29 = New System.Windows.Forms.Label
        Me.drp29 = New RenbeTix.Controls.DropBox
        Me.lbl30 = New System.Windows.Forms.Label
        Me.drp30 = New RenbeTix.Controls.DropBox
        Me.drp31 = New RenbeTix.Controls.DropBox
        Me.lbl31 = New System.Windows.Forms.Label
        Me.lbl32 = New System.Windows.Forms.Label
        Me.drp32 = New RenbeTix.Controls.DropBox
        Me.drp33 = New RenbeTix.Controls.DropBox
        Me.lbl33 = New System.Windows.Forms.Label
        Me.lbl34 = New System.Windows.Forms.Label
        Me.drp34 = New RenbeTix.Controls.DropBox
        Me.drp35 = New RenbeTix.Controls.DropBox
        Me.lbl35 = New System.Windows.Forms.Label
        Me.lblHeading = New System.Windows.Forms.Label
        Me.lstMan = New System.Windows.Forms.ListBox
        Me.cboSort = New System.Windows.Forms.ComboBox
        Me.lblSort = New System.Windows.Forms.Label
        Me.nudColumns = New System.Windows.Forms.NumericUpDown
        Me.lblColumns = New System.Windows.Forms.Label
        Me.grpInclude = New System.Windows.Forms.GroupBox
        Me.chkInactive = New System.Windows.Forms.CheckBox
        Me.chkActive = New System.Windows.Forms.CheckBox
        Me.txtButton = New System.Windows.Forms.TextBox
        Me.txtTitle = New System.Windows.Forms.TextBox
        Me.lblButton = New System.Windows.Forms.Label
        Me.lblTitle = New System.Windows.Forms.Label
        Me.btnClear = New System.Windows.Forms.Button
        Me.btnHelp = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnOK = New System.Windows.Forms.Button
        Me.chkTerminated = New System.Windows.Forms.CheckBox
        Me.pnlSizeScroll = New System.Windows.Forms.Panel
        Me.pnlSizeFixed = New System.Windows.Forms.Panel
        Me.pnlOut.SuspendLayout()
        Me.pnlIn.SuspendLayout()
        CType(Me.nudColumns, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpInclude.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblDed
        '
        Me.lblDed.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblDed.Location = New System.Drawing.Point(543, 186)
        Me.lblDed.Name = "lblDed"
        Me.lblDed.Size = New System.Drawing.Size(148, 12)
        Me.lblDed.TabIndex = 49
        Me.lblDed.Text = "Deduction Rates:"
        '
        'lstDed
        '
        Me.lstDed.Location = New System.Drawing.Point(539, 200)
        Me.lstDed.Name = "lstDed"
        Me.lstDed.Size = New System.Drawing.Size(164, 225)
        Me.lstDed.TabIndex = 50
        '
        'lblTax
        '
        Me.lblTax.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblTax.Location = New System.Drawing.Point(371, 186)
        Me.lblTax.Name = "lblTax"
        Me.lblTax.Size = New System.Drawing.Size(148, 12)
        Me.lblTax.TabIndex = 47
        Me.lblTax.Text = "Tax Rates:"
        '
        'lstTax
        '
        Me.lstTax.Location = New System.Drawing.Point(367, 200)
        Me.lstTax.Name = "lstTax"
        Me.lstTax.Size = New System.Drawing.Size(164, 225)
        Me.lstTax.TabIndex = 48
        '
        'lblCmp
        '
        Me.lblCmp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblCmp.Location = New System.Drawing.Point(199, 186)
        Me.lblCmp.Name = "lblCmp"
        Me.lblCmp.Size = New System.Drawing.Size(148, 12)
        Me.lblCmp.TabIndex = 45
        Me.lblCmp.Text = "Compensation Rates:"
        '
        'lstCmp
        '
        Me.lstCmp.Location = New System.Drawing.Point(195, 200)
        Me.lstCmp.Name = "lstCmp"
        Me.lstCmp.Size = New System.Drawing.Size(164, 225)
        Me.lstCmp.TabIndex = 46
        '
        'lblMan
        '
        Me.lblMan.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblMan.Location = New System.Drawing.Point(27, 186)
        Me.lblMan.Name = "lblMan"
        Me.lblMan.Size = New System.Drawing.Size(148, 12)
        Me.lblMan.TabIndex = 43
        Me.lblMan.Text = "Recipient Data:"
        '
        'btnRight
        '
        Me.btnRight.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnRight.Image = CType(resources.GetObject("btnRight.Image"), System.Drawing.Image)
        Me.btnRight.Location = New System.Drawing.Point(688, 145)
        Me.btnRight.Name = "btnRight"
        Me.btnRight.Size = New System.Drawing.Size(20, 20)
        Me.btnRight.TabIndex = 42
        Me.btnRight.TabStop = False
        '
        'btnLeft
        '
        Me.btnLeft.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnLeft.Image = CType(resources.GetObject("btnLeft.Image"), System.Drawing.Image)
        Me.btnLeft.Location = New System.Drawing.Point(18, 145)
        Me.btnLeft.Name = "btnLeft"
        Me.btnLeft.Size = New System.Drawing.Size(20, 20)
        Me.btnLeft.TabIndex = 38
        Me.btnLeft.TabStop = False
        '
        'rptRight
        '
        Me.rptRight.Location = New System.Drawing.Point(664, 145)
        Me.rptRight.Name = "rptRight"
        Me.rptRight.Orientation = RenbeTix.Support.cEnum.Orientation.East
        Me.rptRight.Size = New System.Drawing.Size(20, 20)
        Me.rptRight.TabIndex = 41
        Me.rptRight.TabStop = False
        '
        'rptLeft
        '
        Me.rptLeft.Location = New System.Drawing.Point(42, 145)
        Me.rptLeft.Name = "rptLeft"
        Me.rptLeft.Orientation = RenbeTix.Support.cEnum.Orientation.West
        Me.rptLeft.Size = New System.Drawing.Size(20, 20)
        Me.rptLeft.TabIndex = 39
        Me.rptLeft.TabStop = False
        '
        'pnlOut
        '
        Me.pnlOut.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlOut.Controls.Add(Me.pnlIn)
        Me.pnlOut.Location = New System.Drawing.Point(66, 124)
        Me.pnlOut.Name = "pnlOut"
        Me.pnlOut.Size = New System.Drawing.Size(594, 48)
        Me.pnlOut.TabIndex = 40
        '
        'pnlIn
        '
        Me.pnlIn.Controls.Add(Me.lbl09)
        Me.pnlIn.Controls.Add(Me.drp09)
        Me.pnlIn.Controls.Add(Me.lbl10)
        Me.pnlIn.Controls.Add(Me.drp10)
        Me.pnlIn.Controls.Add(Me.lbl08)
        Me.pnlIn.Controls.Add(Me.drp08)
        Me.pnlIn.Controls.Add(Me.lbl07)
        Me.pnlIn.Controls.Add(Me.drp07)
        Me.pnlIn.Controls.Add(Me.lbl06)
        Me.pnlIn.Controls.Add(Me.drp06)
        Me.pnlIn.Controls.Add(Me.lbl05)
        Me.pnlIn.Controls.Add(Me.drp05)
        Me.pnlIn.Controls.Add(Me.lbl04)
        Me.pnlIn.Controls.Add(Me.drp04)
        Me.pnlIn.Controls.Add(Me.lbl03)
        Me.pnlIn.Controls.Add(Me.drp03)
        Me.pnlIn.Controls.Add(Me.lbl02)
        Me.pnlIn.Controls.Add(Me.lbl01)
        Me.pnlIn.Controls.Add(Me.lbl00)
        Me.pnlIn.Controls.Add(Me.drp02)
        Me.pnlIn.Controls.Add(Me.drp01)
        Me.pnlIn.Controls.Add(Me.drp00)
        Me.pnlIn.Controls.Add(Me.lbl11)
        Me.pnlIn.Controls.Add(Me.drp11)
        Me.pnlIn.Controls.Add(Me.drp12)
        Me.pnlIn.Controls.Add(Me.lbl12)
        Me.pnlIn.Controls.Add(Me.lbl13)
        Me.pnlIn.Controls.Add(Me.drp13)
        Me.pnlIn.Controls.Add(Me.lbl14)
        Me.pnlIn.Controls.Add(Me.drp14)
        Me.pnlIn.Controls.Add(Me.drp15)
        Me.pnlIn.Controls.Add(Me.lbl15)
        Me.pnlIn.Controls.Add(Me.drp16)
        Me.pnlIn.Controls.Add(Me.lbl16)
        Me.pnlIn.Controls.Add(Me.drp17)
        Me.pnlIn.Controls.Add(Me.lbl17)
        Me.pnlIn.Controls.Add(Me.lbl18)
        Me.pnlIn.Controls.Add(Me.drp18)
        Me.pnlIn.Controls.Add(Me.lbl19)
        Me.pnlIn.Controls.Add(Me.drp19)
        Me.pnlIn.Controls.Add(Me.drp20)
        Me.pnlIn.Controls.Add(Me.lbl20)
        Me.pnlIn.Controls.Add(Me.lbl21)
        Me.pnlIn.Controls.Add(Me.drp21)
        Me.pnlIn.Controls.Add(Me.lbl22)
        Me.pnlIn.Controls.Add(Me.drp22)
        Me.pnlIn.Controls.Add(Me.lbl23)
        Me.pnlIn.Controls.Add(Me.drp23)
        Me.pnlIn.Controls.Add(Me.lbl24)
        Me.pnlIn.Controls.Add(Me.drp24)
        Me.pnlIn.Controls.Add(Me.lbl25)
        Me.pnlIn.Controls.Add(Me.drp25)
        Me.pnlIn.Controls.Add(Me.lbl26)
        Me.pnlIn.Controls.Add(Me.drp26)
        Me.pnlIn.Controls.Add(Me.lbl27)
        Me.pnlIn.Controls.Add(Me.drp27)
        Me.pnlIn.Controls.Add(Me.lbl28)
        Me.pnlIn.Controls.Add(Me.drp28)
        Me.pnlIn.Controls.Add(Me.lbl29)
        Me.pnlIn.Controls.Add(Me.drp29)
        Me.pnlIn.Controls.Add(Me.lbl30)
        Me.pnlIn.Controls.Add(Me.drp30)
        Me.pnlIn.Controls.Add(Me.drp31)
        Me.pnlIn.Controls.Add(Me.lbl31)
        Me.pnlIn.Controls.Add(Me.lbl32)
        Me.pnlIn.Controls.Add(Me.drp32)
        Me.pnlIn.Controls.Add(Me.drp33)
        Me.pnlIn.Controls.Add(Me.lbl33)
        Me.pnlIn.Controls.Add(Me.lbl34)
        Me.pnlIn.Controls.Add(Me.drp34)
        Me.pnlIn.Controls.Add(Me.drp35)
        Me.pnlIn.Controls.Add(Me.lbl35)
        Me.pnlIn.Location = New System.Drawing.Point(0, 0)
        Me.pnlIn.Name = "pnlIn"
        Me.pnlIn.Size = New System.Drawing.Size(3044, 44)
        Me.pnlIn.TabIndex = 0
        '
        'lbl09
        '
        Me.lbl09.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lbl09.Location = New System.Drawing.Point(764, 4)
        Me.lbl09.Name = "lbl09"
        Me.lbl09.Size = New System.Drawing.Size(76, 16)
        Me.lbl09.TabIndex = 33
        Me.lbl09.Text = "10"
        Me.lbl09.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'drp09
        '
        Me.drp09.AllowDrop = True
        Me.drp09.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.drp09.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.drp09.ColNumber = 9
        Me.drp09.LinNumber = 0
        Me.drp09.Location = New System.Drawing.Point(760, 20)
        Me.drp09.Name = "drp09"
        Me.drp09.ReadOnly = True
        clsRpItem1.Abbreviation = ""
        clsRpItem1.ColNumber = 0
        clsRpItem1.Family = RenbeTix.Support.cEnum.RpItemFamily.None
        clsRpItem1.Id = 0
        clsRpItem1.IdItem = 0
        clsRpItem1.Index = 0
        clsRpItem1.LinNumber = 0
        clsRpItem1.RpIdentifier = RenbeTix.Support.cEnum.RpIdentifier.None
        clsRpItem1.Status = RenbeTix.Support.cEnum.Status.NotUsed
        clsRpItem1.Title = ""
        Me.drp09.RpItem = clsRpItem1
        Me.drp09.Size = New System.Drawing.Size(80, 20)
        Me.drp09.TabIndex = 32
        Me.drp09.TabStop = False
        '
        'lbl10
        '
        Me.lbl10.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lbl10.Location = New System.Drawing.Point(848, 4)
        Me.lbl10.Name = "lbl10"
        Me.lbl10.Size = New System.Drawing.Size(76, 16)
        Me.lbl10.TabIndex = 31
        Me.lbl10.Text = "11"
        Me.lbl10.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'drp10
        '
        Me.drp10.AllowDrop = True
        Me.drp10.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.drp10.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.drp10.ColNumber = 10
        Me.drp10.LinNumber = 0
        Me.drp10.Location = New System.Drawing.Point(844, 20)
        Me.drp10.Name = "drp10"
        Me.drp10.ReadOnly = True
        clsRpItem2.Abbreviation = ""
        clsRpItem2.ColNumber = 0
        clsRpItem2.Family = RenbeTix.Support.cEnum.RpItemFamily.None
        clsRpItem2.Id = 0
        clsRpItem2.IdItem = 0
        clsRpItem2.Index = 0
        clsRpItem2.LinNumber = 0
        clsRpItem2.RpIdentifier = RenbeTix.Support.cEnum.RpIdentifier.None
        clsRpItem2.Status = RenbeTix.Support.cEnum.Status.NotUsed
        clsRpItem2.Title = ""
        Me.drp10.RpItem = clsRpItem2
        Me.drp10.Size = New System.Drawing.Size(80, 20)
        Me.drp10.TabIndex = 30
        Me.drp10.TabStop = False
        '
        'lbl08
        '
        Me.lbl08.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lbl08.Location = New System.Drawing.Point(680, 4)
        Me.lbl08.Name = "lbl08"
        Me.lbl08.Size = New System.Drawing.Size(76, 16)
        Me.lbl08.TabIndex = 29
        Me.lbl08.Text = "9"
        Me.lbl08.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'drp08
        '
        Me.drp08.AllowDrop = True
        Me.drp08.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.drp08.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.drp08.ColNumber = 8
        Me.drp08.LinNumber = 0
        Me.drp08.Location = New System.Drawing.Point(676, 20)
        Me.drp08.Name = "drp08"
        Me.drp08.ReadOnly = True
        clsRpItem3.Abbreviation = ""
        clsRpItem3.ColNumber = 0
        clsRpItem3.Family = RenbeTix.Support.cEnum.RpItemFamily.None
        clsRpItem3.Id = 0
        clsRpItem3.IdItem = 0
        clsRpItem3.Index = 0
        clsRpItem3.LinNumber = 0
        clsRpItem3.RpIdentifier = RenbeTix.Support.cEnum.RpIdentifier.None
        clsRpItem3.Status = RenbeTix.Support.cEnum.Status.NotUsed
        clsRpItem3.Title = ""
        Me.drp08.RpItem = clsRpItem3
        Me.drp08.Size = New System.Drawing.Size(80, 20)
        Me.drp08.TabIndex = 28
        Me.drp08.TabStop = False
        '
        'lbl07
        '
        Me.lbl07.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lbl07.Location = New System.Drawing.Point(596, 4)
        Me.lbl07.Name = "lbl07"
        Me.lbl07.Size = New System.Drawing.Size(76, 16)
        Me.lbl07.TabIndex = 27
        Me.lbl07.Text = "8"
        Me.lbl07.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'drp07
        '
        Me.drp07.AllowDrop = True
        Me.drp07.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.drp07.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.drp07.ColNumber = 7
        Me.drp07.LinNumber = 0
        Me.drp07.Location = New System.Drawing.Point(592, 20)
        Me.drp07.Name = "drp07"
        Me.drp07.ReadOnly = True
        clsRpItem4.Abbreviation = ""
        clsRpItem4.ColNumber = 0
        clsRpItem4.Family = RenbeTix.Support.cEnum.RpItemFamily.None
        clsRpItem4.Id = 0
        clsRpItem4.IdItem = 0
        clsRpItem4.Index = 0
        clsRpItem4.LinNumber = 0
        clsRpItem4.RpIdentifier = RenbeTix.Support.cEnum.RpIdentifier.None
        clsRpItem4.Status = RenbeTix.Support.cEnum.Status.NotUsed
        clsRpItem4.Title = ""
        Me.drp07.RpItem = clsRpItem4
        Me.drp07.Size = New System.Drawing.Size(80, 20)
        Me.drp07.TabIndex = 26
        Me.drp07.TabStop = False
        '
        'lbl06
        '
        Me.lbl06.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lbl06.Location = New System.Drawing.Point(512, 4)
        Me.lbl06.Name = "lbl06"
        Me.lbl06.Size = New System.Drawing.Size(76, 16)
        Me.lbl06.TabIndex = 25
        Me.lbl06.Text = "7"
        Me.lbl06.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'drp06
        '
        Me.drp06.AllowDrop = True
        Me.drp06.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.drp06.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.drp06.ColNumber = 6
        Me.drp06.LinNumber = 0
        Me.drp06.Location = New System.Drawing.Point(508, 20)
        Me.drp06.Name = "drp06"
        Me.drp06.ReadOnly = True
        clsRpItem5.Abbreviation = ""
        clsRpItem5.ColNumber = 0
        clsRpItem5.Family = RenbeTix.Support.cEnum.RpItemFamily.None
        clsRpItem5.Id = 0
        clsRpItem5.IdItem = 0
        clsRpItem5.Index = 0
        clsRpItem5.LinNumber = 0
        clsRpItem5.RpIdentifier = RenbeTix.Support.cEnum.RpIdentifier.None
        clsRpItem5.Status = RenbeTix.Support.cEnum.Status.NotUsed
        clsRpItem5.Title = ""
        Me.drp06.RpItem = clsRpItem5
        Me.drp06.Size = New System.Drawing.Size(80, 20)
        Me.drp06.TabIndex = 24
        Me.drp06.TabStop = False
        '
        'lbl05
        '
        Me.lbl05.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lbl05.Location = New System.Drawing.Point(428, 4)
        Me.lbl05.Name = "lbl05"
        Me.lbl05.Size = New System.Drawing.Size(76, 16)
        Me.lbl05.TabIndex = 23
        Me.lbl05.Text = "6"
        Me.lbl05.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'drp05
        '
        Me.drp05.AllowDrop = True
        Me.drp05.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.drp05.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.drp05.ColNumber = 5
        Me.drp05.LinNumber = 0
        Me.drp05.Location = New System.Drawing.Point(424, 20)
        Me.drp05.Name = "drp05"
        Me.drp05.ReadOnly = True
        clsRpItem6.Abbreviation = ""
        clsRpItem6.ColNumber = 0
        clsRpItem6.Family = RenbeTix.Support.cEnum.RpItemFamily.None
        clsRpItem6.Id = 0
        clsRpItem6.IdItem = 0
        clsRpItem6.Index = 0
        clsRpItem6.LinNumber = 0
        clsRpItem6.RpIdentifier = RenbeTix.Support.cEnum.RpIdentifier.None
        clsRpItem6.Status = RenbeTix.Support.cEnum.Status.NotUsed
        clsRpItem6.Title = ""
        Me.drp05.RpItem = clsRpItem6
        Me.drp05.Size = New System.Drawing.Size(80, 20)
        Me.drp05.TabIndex = 22
        Me.drp05.TabStop = False
        '
        'lbl04
        '
        Me.lbl04.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lbl04.Location = New System.Drawing.Point(344, 4)
        Me.lbl04.Name = "lbl04"
        Me.lbl04.Size = New System.Drawing.Size(76, 16)
        Me.lbl04.TabIndex = 21
        Me.lbl04.Text = "5"
        Me.lbl04.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'drp04
        '
        Me.drp04.AllowDrop = True
        Me.drp04.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.drp04.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.drp04.ColNumber = 4
        Me.drp04.LinNumber = 0
        Me.drp04.Location = New System.Drawing.Point(340, 20)
        Me.drp04.Name = "drp04"
        Me.drp04.ReadOnly = True
        clsRpItem7.Abbreviation = ""
        clsRpItem7.ColNumber = 0
        clsRpItem7.Family = RenbeTix.Support.cEnum.RpItemFamily.None
        clsRpItem7.Id = 0
        clsRpItem7.IdItem = 0
        clsRpItem7.Index = 0
        clsRpItem7.LinNumber = 0
        clsRpItem7.RpIdentifier = RenbeTix.Support.cEnum.RpIdentifier.None
        clsRpItem7.Status = RenbeTix.Support.cEnum.Status.NotUsed
        clsRpItem7.Title = ""
        Me.drp04.RpItem = clsRpItem7
        Me.drp04.Size = New System.Drawing.Size(80, 20)
        Me.drp04.TabIndex = 20
        Me.drp04.TabStop = False
        '
        'lbl03
        '
        Me.lbl03.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lbl03.Location = New System.Drawing.Point(260, 4)
        Me.lbl03.Name = "lbl03"
        Me.lbl03.Size = New System.Drawing.Size(76, 16)
        Me.lbl03.TabIndex = 19
        Me.lbl03.Text = "4"
        Me.lbl03.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'drp03
        '
        Me.drp03.AllowDrop = True
        Me.drp03.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.drp03.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.drp03.ColNumber = 3
        Me.drp03.LinNumber = 0
        Me.drp03.Location = New System.Drawing.Point(256, 20)
        Me.drp03.Name = "drp03"
        Me.drp03.ReadOnly = True
        clsRpItem8.Abbreviation = ""
        clsRpItem8.ColNumber = 0
        clsRpItem8.Family = RenbeTix.Support.cEnum.RpItemFamily.None
        clsRpItem8.Id = 0
        clsRpItem8.IdItem = 0
        clsRpItem8.Index = 0
        clsRpItem8.LinNumber = 0
        clsRpItem8.RpIdentifier = RenbeTix.Support.cEnum.RpIdentifier.None
        clsRpItem8.Status = RenbeTix.Support.cEnum.Status.NotUsed
        clsRpItem8.Title = ""
        Me.drp03.RpItem = clsRpItem8
        Me.drp03.Size = New System.Drawing.Size(80, 20)
        Me.drp03.TabIndex = 18
        Me.drp03.TabStop = False
        '
        'lbl02
        '
        Me.lbl02.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lbl02.Location = New System.Drawing.Point(176, 4)
        Me.lbl02.Name = "lbl02"
        Me.lbl02.Size = New System.Drawing.Size(76, 16)
        Me.lbl02.TabIndex = 17
        Me.lbl02.Text = "3"
        Me.lbl02.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl01
        '
        Me.lbl01.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lbl01.Location = New System.Drawing.Point(92, 4)
        Me.lbl01.Name = "lbl01"
        Me.lbl01.Size = New System.Drawing.Size(76, 16)
        Me.lbl01.TabIndex = 16
        Me.lbl01.Text = "2"
        Me.lbl01.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl00
        '
        Me.lbl00.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lbl00.Location = New System.Drawing.Point(8, 4)
        Me.lbl00.Name = "lbl00"
        Me.lbl00.Size = New System.Drawing.Size(76, 16)
        Me.lbl00.TabIndex = 15
        Me.lbl00.Text = "1"
        Me.lbl00.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'drp02
        '
        Me.drp02.AllowDrop = True
        Me.drp02.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.drp02.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.drp02.ColNumber = 2
        Me.drp02.LinNumber = 0
        Me.drp02.Location = New System.Drawing.Point(172, 20)
        Me.drp02.Name = "drp02"
        Me.drp02.ReadOnly = True
        clsRpItem9.Abbreviation = ""
        clsRpItem9.ColNumber = 0
        clsRpItem9.Family = RenbeTix.Support.cEnum.RpItemFamily.None
        clsRpItem9.Id = 0
        clsRpItem9.IdItem = 0
        clsRpItem9.Index = 0
        clsRpItem9.LinNumber = 0
        clsRpItem9.RpIdentifier = RenbeTix.Support.cEnum.RpIdentifier.None
        clsRpItem9.Status = RenbeTix.Support.cEnum.Status.NotUsed
        clsRpItem9.Title = ""
        Me.drp02.RpItem = clsRpItem9
        Me.drp02.Size = New System.Drawing.Size(80, 20)
        Me.drp02.TabIndex = 14
        Me.drp02.TabStop = False
        '
        'drp01
        '
        Me.drp01.AllowDrop = True
        Me.drp01.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.drp01.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.drp01.ColNumber = 1
        Me.drp01.LinNumber = 0
        Me.drp01.Location = New System.Drawing.Point(88, 20)
        Me.drp01.Name = "drp01"
        Me.drp01.ReadOnly = True
        clsRpItem10.Abbreviation = ""
        clsRpItem10.ColNumber = 0
        clsRpItem10.Family = RenbeTix.Support.cEnum.RpItemFamily.None
        clsRpItem10.Id = 0
        clsRpItem10.IdItem = 0
        clsRpItem10.Index = 0
        clsRpItem10.LinNumber = 0
        clsRpItem10.RpIdentifier = RenbeTix.Support.cEnum.RpIdentifier.None
        clsRpItem10.Status = RenbeTix.Support.cEnum.Status.NotUsed
        clsRpItem10.Title = ""
        Me.drp01.RpItem = clsRpItem10
        Me.drp01.Size = New System.Drawing.Size(80, 20)
        Me.drp01.TabIndex = 13
        Me.drp01.TabStop = False
        '
        'drp00
        '
        Me.drp00.AllowDrop = True
        Me.drp00.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.drp00.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.drp00.ColNumber = 0
        Me.drp00.LinNumber = 0
        Me.drp00.Location = New System.Drawing.Point(4, 20)
        Me.drp00.Name = "drp00"
        Me.drp00.ReadOnly = True
        clsRpItem11.Abbreviation = ""
        clsRpItem11.ColNumber = 0
        clsRpItem11.Family = RenbeTix.Support.cEnum.RpItemFamily.None
        clsRpItem11.Id = 0
        clsRpItem11.IdItem = 0
        clsRpItem11.Index = 0
        clsRpItem11.LinNumber = 0
        clsRpItem11.RpIdentifier = RenbeTix.Support.cEnum.RpIdentifier.None
        clsRpItem11.Status = RenbeTix.Support.cEnum.Status.NotUsed
        clsRpItem11.Title = ""
        Me.drp00.RpItem = clsRpItem11
        Me.drp00.Size = New System.Drawing.Size(80, 20)
        Me.drp00.TabIndex = 12
        Me.drp00.TabStop = False
        '
        'lbl11
        '
        Me.lbl11.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lbl11.Location = New System.Drawing.Point(932, 4)
        Me.lbl11.Name = "lbl11"
        Me.lbl11.Size = New System.Drawing.Size(76, 16)
        Me.lbl11.TabIndex = 83
        Me.lbl11.Text = "12"
        Me.lbl11.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'drp11
        '
        Me.drp11.AllowDrop = True
        Me.drp11.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.drp11.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.drp11.ColNumber = 11
        Me.drp11.LinNumber = 0
        Me.drp11.Location = New System.Drawing.Point(928, 20)
        Me.drp11.Name = "drp11"
        Me.drp11.ReadOnly = True
        clsRpItem12.Abbreviation = ""
        clsRpItem12.ColNumber = 0
        clsRpItem12.Family = RenbeTix.Support.cEnum.RpItemFamily.None
        clsRpItem12.Id = 0
        clsRpItem12.IdItem = 0
        clsRpItem12.Index = 0
        clsRpItem12.LinNumber = 0
        clsRpItem12.RpIdentifier = RenbeTix.Support.cEnum.RpIdentifier.None
        clsRpItem12.Status = RenbeTix.Support.cEnum.Status.NotUsed
        clsRpItem12.Title = ""
        Me.drp11.RpItem = clsRpItem12
        Me.drp11.Size = New System.Drawing.Size(80, 20)
        Me.drp11.TabIndex = 82
        Me.drp11.TabStop = False
        '
        'drp12
        '
        Me.drp12.AllowDrop = True
        Me.drp12.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.drp12.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.drp12.ColNumber = 12
        Me.drp12.LinNumber = 0
        Me.drp12.Location = New System.Drawing.Point(1012, 20)
        Me.drp12.Name = "drp12"
        Me.drp12.ReadOnly = True
        clsRpItem13.Abbreviation = ""
        clsRpItem13.ColNumber = 0
        clsRpItem13.Family = RenbeTix.Support.cEnum.RpItemFamily.None
        clsRpItem13.Id = 0
        clsRpItem13.IdItem = 0
        clsRpItem13.Index = 0
        clsRpItem13.LinNumber = 0
        clsRpItem13.RpIdentifier = RenbeTix.Support.cEnum.RpIdentifier.None
        clsRpItem13.Status = RenbeTix.Support.cEnum.Status.NotUsed
        clsRpItem13.Title = ""
        Me.drp12.RpItem = clsRpItem13
        Me.drp12.Size = New System.Drawing.Size(80, 20)
        Me.drp12.TabIndex = 82
        Me.drp12.TabStop = False
        '
        'lbl12
        '
        Me.lbl12.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lbl12.Location = New System.Drawing.Point(1016, 4)
        Me.lbl12.Name = "lbl12"
        Me.lbl12.Size = New System.Drawing.Size(76, 16)
        Me.lbl12.TabIndex = 83
        Me.lbl12.Text = "13"
        Me.lbl12.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl13
        '
        Me.lbl13.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lbl13.Location = New System.Drawing.Point(1100, 4)
        Me.lbl13.Name = "lbl13"
        Me.lbl13.Size = New System.Drawing.Size(76, 16)
        Me.lbl13.TabIndex = 83
        Me.lbl13.Text = "14"
        Me.lbl13.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'drp13
        '
        Me.drp13.AllowDrop = True
        Me.drp13.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.drp13.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.drp13.ColNumber = 13
        Me.drp13.LinNumber = 0
        Me.drp13.Location = New System.Drawing.Point(1096, 20)
        Me.drp13.Name = "drp13"
        Me.drp13.ReadOnly = True
        clsRpItem14.Abbreviation = ""
        clsRpItem14.ColNumber = 0
        clsRpItem14.Family = RenbeTix.Support.cEnum.RpItemFamily.None
        clsRpItem14.Id = 0
        clsRpItem14.IdItem = 0
        clsRpItem14.Index = 0
        clsRpItem14.LinNumber = 0
        clsRpItem14.RpIdentifier = RenbeTix.Support.cEnum.RpIdentifier.None
        clsRpItem14.Status = RenbeTix.Support.cEnum.Status.NotUsed
        clsRpItem14.Title = ""
        Me.drp13.RpItem = clsRpItem14
        Me.drp13.Size = New System.Drawing.Size(80, 20)
        Me.drp13.TabIndex = 82
        Me.drp13.TabStop = False
        '
        'lbl14
        '
        Me.lbl14.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lbl14.Location = New System.Drawing.Point(1184, 4)
        Me.lbl14.Name = "lbl14"
        Me.lbl14.Size = New System.Drawing.Size(76, 16)
        Me.lbl14.TabIndex = 83
        Me.lbl14.Text = "15"
        Me.lbl14.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'drp14
        '
        Me.drp14.AllowDrop = True
        Me.drp14.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.drp14.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.drp14.ColNumber = 14
        Me.drp14.LinNumber = 0
        Me.drp14.Location = New System.Drawing.Point(1180, 20)
        Me.drp14.Name = "drp14"
        Me.drp14.ReadOnly = True
        clsRpItem15.Abbreviation = ""
        clsRpItem15.ColNumber = 0
        clsRpItem15.Family = RenbeTix.Support.cEnum.RpItemFamily.None
        clsRpItem15.Id = 0
        clsRpItem15.IdItem = 0
        clsRpItem15.Index = 0
        clsRpItem15.LinNumber = 0
        clsRpItem15.RpIdentifier = RenbeTix.Support.cEnum.RpIdentifier.None
        clsRpItem15.Status = RenbeTix.Support.cEnum.Status.NotUsed
        clsRpItem15.Title = ""
        Me.drp14.RpItem = clsRpItem15
        Me.drp14.Size = New System.Drawing.Size(80, 20)
        Me.drp14.TabIndex = 82
        Me.drp14.TabStop = False
        '
        'drp15
        '
        Me.drp15.AllowDrop = True
        Me.drp15.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.drp15.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.drp15.ColNumber = 15
        Me.drp15.LinNumber = 0
        Me.drp15.Location = New System.Drawing.Point(1264, 20)
        Me.drp15.Name = "drp15"
        Me.drp15.ReadOnly = True
        clsRpItem16.Abbreviation = ""
        clsRpItem16.ColNumber = 0
        clsRpItem16.Family = RenbeTix.Support.cEnum.RpItemFamily.None
        clsRpItem16.Id = 0
        clsRpItem16.IdItem = 0
        clsRpItem16.Index = 0
        clsRpItem16.LinNumber = 0
        clsRpItem16.RpIdentifier = RenbeTix.Support.cEnum.RpIdentifier.None
        clsRpItem16.Status = RenbeTix.Support.cEnum.Status.NotUsed
        clsRpItem16.Title = ""
        Me.drp15.RpItem = clsRpItem16
        Me.drp15.Size = New System.Drawing.Size(80, 20)
        Me.drp15.TabIndex = 82
        Me.drp15.TabStop = False
        '
        'lbl15
        '
        Me.lbl15.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lbl15.Location = New System.Drawing.Point(1268, 4)
        Me.lbl15.Name = "lbl15"
        Me.lbl15.Size = New System.Drawing.Size(76, 16)
        Me.lbl15.TabIndex = 83
        Me.lbl15.Text = "16"
        Me.lbl15.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'drp16
        '
        Me.drp16.AllowDrop = True
        Me.drp16.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.drp16.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.drp16.ColNumber = 16
        Me.drp16.LinNumber = 0
        Me.drp16.Location = New System.Drawing.Point(1348, 20)
        Me.drp16.Name = "drp16"
        Me.drp16.ReadOnly = True
        clsRpItem17.Abbreviation = ""
        clsRpItem17.ColNumber = 0
        clsRpItem17.Family = RenbeTix.Support.cEnum.RpItemFamily.None
        clsRpItem17.Id = 0
        clsRpItem17.IdItem = 0
        clsRpItem17.Index = 0
        clsRpItem17.LinNumber = 0
        clsRpItem17.RpIdentifier = RenbeTix.Support.cEnum.RpIdentifier.None
        clsRpItem17.Status = RenbeTix.Support.cEnum.Status.NotUsed
        clsRpItem17.Title = ""
        Me.drp16.RpItem = clsRpItem17
        Me.drp16.Size = New System.Drawing.Size(80, 20)
        Me.drp16.TabIndex = 82
        Me.drp16.TabStop = False
        '
        'lbl16
        '
        Me.lbl16.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lbl16.Location = New System.Drawing.Point(1352, 4)
        Me.lbl16.Name = "lbl16"
        Me.lbl16.Size = New System.Drawing.Size(76, 16)
        Me.lbl16.TabIndex = 83
        Me.lbl16.Text = "17"
        Me.lbl16.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'drp17
        '
        Me.drp17.AllowDrop = True
        Me.drp17.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.drp17.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.drp17.ColNumber = 17
        Me.drp17.LinNumber = 0
        Me.drp17.Location = New System.Drawing.Point(1432, 20)
        Me.drp17.Name = "drp17"
        Me.drp17.ReadOnly = True
        clsRpItem18.Abbreviation = ""
        clsRpItem18.ColNumber = 0
        clsRpItem18.Family = RenbeTix.Support.cEnum.RpItemFamily.None
        clsRpItem18.Id = 0
        clsRpItem18.IdItem = 0
        clsRpItem18.Index = 0
        clsRpItem18.LinNumber = 0
        clsRpItem18.RpIdentifier = RenbeTix.Support.cEnum.RpIdentifier.None
        clsRpItem18.Status = RenbeTix.Support.cEnum.Status.NotUsed
        clsRpItem18.Title = ""
        Me.drp17.RpItem = clsRpItem18
        Me.drp17.Size = New System.Drawing.Size(80, 20)
        Me.drp17.TabIndex = 82
        Me.drp17.TabStop = False
        '
        'lbl17
        '
        Me.lbl17.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lbl17.Location = New System.Drawing.Point(1436, 4)
        Me.lbl17.Name = "lbl17"
        Me.lbl17.Size = New System.Drawing.Size(76, 16)
        Me.lbl17.TabIndex = 83
        Me.lbl17.Text = "18"
        Me.lbl17.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl18
        '
        Me.lbl18.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lbl18.Location = New System.Drawing.Point(1520, 4)
        Me.lbl18.Name = "lbl18"
        Me.lbl18.Size = New System.Drawing.Size(76, 16)
        Me.lbl18.TabIndex = 83
        Me.lbl18.Text = "19"
        Me.lbl18.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'drp18
        '
        Me.drp18.AllowDrop = True
        Me.drp18.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.drp18.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.drp18.ColNumber = 18
        Me.drp18.LinNumber = 0
        Me.drp18.Location = New System.Drawing.Point(1516, 20)
        Me.drp18.Name = "drp18"
        Me.drp18.ReadOnly = True
        clsRpItem19.Abbreviation = ""
        clsRpItem19.ColNumber = 0
        clsRpItem19.Family = RenbeTix.Support.cEnum.RpItemFamily.None
        clsRpItem19.Id = 0
        clsRpItem19.IdItem = 0
        clsRpItem19.Index = 0
        clsRpItem19.LinNumber = 0
        clsRpItem19.RpIdentifier = RenbeTix.Support.cEnum.RpIdentifier.None
        clsRpItem19.Status = RenbeTix.Support.cEnum.Status.NotUsed
        clsRpItem19.Title = ""
        Me.drp18.RpItem = clsRpItem19
        Me.drp18.Size = New System.Drawing.Size(80, 20)
        Me.drp18.TabIndex = 82
        Me.drp18.TabStop = False
        '
        'lbl19
        '
        Me.lbl19.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lbl19.Location = New System.Drawing.Point(1604, 4)
        Me.lbl19.Name = "lbl19"
        Me.lbl19.Size = New System.Drawing.Size(76, 16)
        Me.lbl19.TabIndex = 83
        Me.lbl19.Text = "20"
        Me.lbl19.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'drp19
        '
        Me.drp19.AllowDrop = True
        Me.drp19.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.drp19.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.drp19.ColNumber = 19
        Me.drp19.LinNumber = 0
        Me.drp19.Location = New System.Drawing.Point(1600, 20)
        Me.drp19.Name = "drp19"
        Me.drp19.ReadOnly = True
        clsRpItem20.Abbreviation = ""
        clsRpItem20.ColNumber = 0
        clsRpItem20.Family = RenbeTix.Support.cEnum.RpItemFamily.None
        clsRpItem20.Id = 0
        clsRpItem20.IdItem = 0
        clsRpItem20.Index = 0
        clsRpItem20.LinNumber = 0
        clsRpItem20.RpIdentifier = RenbeTix.Support.cEnum.RpIdentifier.None
        clsRpItem20.Status = RenbeTix.Support.cEnum.Status.NotUsed
        clsRpItem20.Title = ""
        Me.drp19.RpItem = clsRpItem20
        Me.drp19.Size = New System.Drawing.Size(80, 20)
        Me.drp19.TabIndex = 82
        Me.drp19.TabStop = False
        '
        'drp20
        '
        Me.drp20.AllowDrop = True
        Me.drp20.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.drp20.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.drp20.ColNumber = 20
        Me.drp20.LinNumber = 0
        Me.drp20.Location = New System.Drawing.Point(1684, 20)
        Me.drp20.Name = "drp20"
        Me.drp20.ReadOnly = True
        clsRpItem21.Abbreviation = ""
        clsRpItem21.ColNumber = 0
        clsRpItem21.Family = RenbeTix.Support.cEnum.RpItemFamily.None
        clsRpItem21.Id = 0
        clsRpItem21.IdItem = 0
        clsRpItem21.Index = 0
        clsRpItem21.LinNumber = 0
        clsRpItem21.RpIdentifier = RenbeTix.Support.cEnum.RpIdentifier.None
        clsRpItem21.Status = RenbeTix.Support.cEnum.Status.NotUsed
        clsRpItem21.Title = ""
        Me.drp20.RpItem = clsRpItem21
        Me.drp20.Size = New System.Drawing.Size(80, 20)
        Me.drp20.TabIndex = 82
        Me.drp20.TabStop = False
        '
        'lbl20
        '
        Me.lbl20.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lbl20.Location = New System.Drawing.Point(1688, 4)
        Me.lbl20.Name = "lbl20"
        Me.lbl20.Size = New System.Drawing.Size(76, 16)
        Me.lbl20.TabIndex = 83
        Me.lbl20.Text = "21"
        Me.lbl20.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl21
        '
        Me.lbl21.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lbl21.Location = New System.Drawing.Point(1772, 4)
        Me.lbl21.Name = "lbl21"
        Me.lbl21.Size = New System.Drawing.Size(76, 16)
        Me.lbl21.TabIndex = 83
        Me.lbl21.Text = "22"
        Me.lbl21.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'drp21
        '
        Me.drp21.AllowDrop = True
        Me.drp21.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.drp21.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.drp21.ColNumber = 21
        Me.drp21.LinNumber = 0
        Me.drp21.Location = New System.Drawing.Point(1768, 20)
        Me.drp21.Name = "drp21"
        Me.drp21.ReadOnly = True
        clsRpItem22.Abbreviation = ""
        clsRpItem22.ColNumber = 0
        clsRpItem22.Family = RenbeTix.Support.cEnum.RpItemFamily.None
        clsRpItem22.Id = 0
        clsRpItem22.IdItem = 0
        clsRpItem22.Index = 0
        clsRpItem22.LinNumber = 0
        clsRpItem22.RpIdentifier = RenbeTix.Support.cEnum.RpIdentifier.None
        clsRpItem22.Status = RenbeTix.Support.cEnum.Status.NotUsed
        clsRpItem22.Title = ""
        Me.drp21.RpItem = clsRpItem22
        Me.drp21.Size = New System.Drawing.Size(80, 20)
        Me.drp21.TabIndex = 82
        Me.drp21.TabStop = False
        '
        'lbl22
        '
        Me.lbl22.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lbl22.Location = New System.Drawing.Point(1856, 4)
        Me.lbl22.Name = "lbl22"
        Me.lbl22.Size = New System.Drawing.Size(76, 16)
        Me.lbl22.TabIndex = 83
        Me.lbl22.Text = "23"
        Me.lbl22.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'drp22
        '
        Me.drp22.AllowDrop = True
        Me.drp22.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.drp22.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.drp22.ColNumber = 22
        Me.drp22.LinNumber = 0
        Me.drp22.Location = New System.Drawing.Point(1852, 20)
        Me.drp22.Name = "drp22"
        Me.drp22.ReadOnly = True
        clsRpItem23.Abbreviation = ""
        clsRpItem23.ColNumber = 0
        clsRpItem23.Family = RenbeTix.Support.cEnum.RpItemFamily.None
        clsRpItem23.Id = 0
        clsRpItem23.IdItem = 0
        clsRpItem23.Index = 0
        clsRpItem23.LinNumber = 0
        clsRpItem23.RpIdentifier = RenbeTix.Support.cEnum.RpIdentifier.None
        clsRpItem23.Status = RenbeTix.Support.cEnum.Status.NotUsed
        clsRpItem23.Title = ""
        Me.drp22.RpItem = clsRpItem23
        Me.drp22.Size = New System.Drawing.Size(80, 20)
        Me.drp22.TabIndex = 82
        Me.drp22.TabStop = False
        '
        'lbl23
        '
        Me.lbl23.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lbl23.Location = New System.Drawing.Point(1940, 4)
        Me.lbl23.Name = "lbl23"
        Me.lbl23.Size = New System.Drawing.Size(76, 16)
        Me.lbl23.TabIndex = 83
        Me.lbl23.Text = "24"
        Me.lbl23.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'drp23
        '
        Me.drp23.AllowDrop = True
        Me.drp23.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.drp23.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.drp23.ColNumber = 23
        Me.drp23.LinNumber = 0
        Me.drp23.Location = New System.Drawing.Point(1936, 20)
        Me.drp23.Name = "drp23"
        Me.drp23.ReadOnly = True
        clsRpItem24.Abbreviation = ""
        clsRpItem24.ColNumber = 0
        clsRpItem24.Family = RenbeTix.Support.cEnum.RpItemFamily.None
        clsRpItem24.Id = 0
        clsRpItem24.IdItem = 0
        clsRpItem24.Index = 0
        clsRpItem24.LinNumber = 0
        clsRpItem24.RpIdentifier = RenbeTix.Support.cEnum.RpIdentifier.None
        clsRpItem24.Status = RenbeTix.Support.cEnum.Status.NotUsed
        clsRpItem24.Title = ""
        Me.drp23.RpItem = clsRpItem24
        Me.drp23.Size = New System.Drawing.Size(80, 20)
        Me.drp23.TabIndex = 82
        Me.drp23.TabStop = False
        '
        'lbl24
        '
        Me.lbl24.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lbl24.Location = New System.Drawing.Point(2024, 4)
        Me.lbl24.Name = "lbl24"
        Me.lbl24.Size = New System.Drawing.Size(76, 16)
        Me.lbl24.TabIndex = 83
        Me.lbl24.Text = "25"
        Me.lbl24.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'drp24
        '
        Me.drp24.AllowDrop = True
        Me.drp24.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.drp24.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.drp24.ColNumber = 24
        Me.drp24.LinNumber = 0
        Me.drp24.Location = New System.Drawing.Point(2020, 20)
        Me.drp24.Name = "drp24"
        Me.drp24.ReadOnly = True
        clsRpItem25.Abbreviation = ""
        clsRpItem25.ColNumber = 0
        clsRpItem25.Family = RenbeTix.Support.cEnum.RpItemFamily.None
        clsRpItem25.Id = 0
        clsRpItem25.IdItem = 0
        clsRpItem25.Index = 0
        clsRpItem25.LinNumber = 0
        clsRpItem25.RpIdentifier = RenbeTix.Support.cEnum.RpIdentifier.None
        clsRpItem25.Status = RenbeTix.Support.cEnum.Status.NotUsed
        clsRpItem25.Title = ""
        Me.drp24.RpItem = clsRpItem25
        Me.drp24.Size = New System.Drawing.Size(80, 20)
        Me.drp24.TabIndex = 82
        Me.drp24.TabStop = False
        '
        'lbl25
        '
        Me.lbl25.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lbl25.Location = New System.Drawing.Point(2108, 4)
        Me.lbl25.Name = "lbl25"
        Me.lbl25.Size = New System.Drawing.Size(76, 16)
        Me.lbl25.TabIndex = 83
        Me.lbl25.Text = "26"
        Me.lbl25.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'drp25
        '
        Me.drp25.AllowDrop = True
        Me.drp25.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.drp25.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.drp25.ColNumber = 25
        Me.drp25.LinNumber = 0
        Me.drp25.Location = New System.Drawing.Point(2104, 20)
        Me.drp25.Name = "drp25"
        Me.drp25.ReadOnly = True
        clsRpItem26.Abbreviation = ""
        clsRpItem26.ColNumber = 0
        clsRpItem26.Family = RenbeTix.Support.cEnum.RpItemFamily.None
        clsRpItem26.Id = 0
        clsRpItem26.IdItem = 0
        clsRpItem26.Index = 0
        clsRpItem26.LinNumber = 0
        clsRpItem26.RpIdentifier = RenbeTix.Support.cEnum.RpIdentifier.None
        clsRpItem26.Status = RenbeTix.Support.cEnum.Status.NotUsed
        clsRpItem26.Title = ""
        Me.drp25.RpItem = clsRpItem26
        Me.drp25.Size = New System.Drawing.Size(80, 20)
        Me.drp25.TabIndex = 82
        Me.drp25.TabStop = False
        '
        'lbl26
        '
        Me.lbl26.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lbl26.Location = New System.Drawing.Point(2192, 4)
        Me.lbl26.Name = "lbl26"
        Me.lbl26.Size = New System.Drawing.Size(76, 16)
        Me.lbl26.TabIndex = 83
        Me.lbl26.Text = "27"
        Me.lbl26.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'drp26
        '
        Me.drp26.AllowDrop = True
        Me.drp26.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.drp26.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.drp26.ColNumber = 26
        Me.drp26.LinNumber = 0
        Me.drp26.Location = New System.Drawing.Point(2188, 20)
        Me.drp26.Name = "drp26"
        Me.drp26.ReadOnly = True
        clsRpItem27.Abbreviation = ""
        clsRpItem27.ColNumber = 0
        clsRpItem27.Family = RenbeTix.Support.cEnum.RpItemFamily.None
        clsRpItem27.Id = 0
        clsRpItem27.IdItem = 0
        clsRpItem27.Index = 0
        clsRpItem27.LinNumber = 0
        clsRpItem27.RpIdentifier = RenbeTix.Support.cEnum.RpIdentifier.None
        clsRpItem27.Status = RenbeTix.Support.cEnum.Status.NotUsed
        clsRpItem27.Title = ""
        Me.drp26.RpItem = clsRpItem27
        Me.drp26.Size = New System.Drawing.Size(80, 20)
        Me.drp26.TabIndex = 82
        Me.drp26.TabStop = False
        '
        'lbl27
        '
        Me.lbl27.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lbl27.Location = New System.Drawing.Point(2276, 4)
        Me.lbl27.Name = "lbl27"
        Me.lbl27.Size = New System.Drawing.Size(76, 16)
        Me.lbl27.TabIndex = 83
        Me.lbl27.Text = "28"
        Me.lbl27.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'drp27
        '
        Me.drp27.AllowDrop = True
        Me.drp27.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.drp27.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.drp27.ColNumber = 27
        Me.drp27.LinNumber = 0
        Me.drp27.Location = New System.Drawing.Point(2272, 20)
        Me.drp27.Name = "drp27"
        Me.drp27.ReadOnly = True
        clsRpItem28.Abbreviation = ""
        clsRpItem28.ColNumber = 0
        clsRpItem28.Family = RenbeTix.Support.cEnum.RpItemFamily.None
        clsRpItem28.Id = 0
        clsRpItem28.IdItem = 0
        clsRpItem28.Index = 0
        clsRpItem28.LinNumber = 0
        clsRpItem28.RpIdentifier = RenbeTix.Support.cEnum.RpIdentifier.None
        clsRpItem28.Status = RenbeTix.Support.cEnum.Status.NotUsed
        clsRpItem28.Title = ""
        Me.drp27.RpItem = clsRpItem28
        Me.drp27.Size = New System.Drawing.Size(80, 20)
        Me.drp27.TabIndex = 82
        Me.drp27.TabStop = False
        '
        'lbl28
        '
        Me.lbl28.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lbl28.Location = New System.Drawing.Point(2360, 4)
        Me.lbl28.Name = "lbl28"
        Me.lbl28.Size = New System.Drawing.Size(76, 16)
        Me.lbl28.TabIndex = 83
        Me.lbl28.Text = "29"
        Me.lbl28.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'drp28
        '
        Me.drp28.AllowDrop = True
        Me.drp28.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.drp28.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.drp28.ColNumber = 28
        Me.drp28.LinNumber = 0
        Me.drp28.Location = New System.Drawing.Point(2356, 20)
        Me.drp28.Name = "drp28"
        Me.drp28.ReadOnly = True
        clsRpItem29.Abbreviation = ""
        clsRpItem29.ColNumber = 0
        clsRpItem29.Family = RenbeTix.Support.cEnum.RpItemFamily.None
        clsRpItem29.Id = 0
        clsRpItem29.IdItem = 0
        clsRpItem29.Index = 0
        clsRpItem29.LinNumber = 0
        clsRpItem29.RpIdentifier = RenbeTix.Support.cEnum.RpIdentifier.None
        clsRpItem29.Status = RenbeTix.Support.cEnum.Status.NotUsed
        clsRpItem29.Title = ""
        Me.drp28.RpItem = clsRpItem29
        Me.drp28.Size = New System.Drawing.Size(80, 20)
        Me.drp28.TabIndex = 82
        Me.drp28.TabStop = False
        '
        'lbl29
        '
        Me.lbl29.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lbl29.Location = New System.Drawing.Point(2444, 4)
        Me.lbl29.Name = "lbl29"
        Me.lbl29.Size = New System.Drawing.Size(76, 16)
        Me.lbl29.TabIndex = 83
        Me.lbl29.Text = "30"
        Me.lbl29.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'drp29
        '
        Me.drp29.AllowDrop = True
        Me.drp29.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.drp29.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.drp29.ColNumber = 29
        Me.drp29.LinNumber = 0
        Me.drp29.Location = New System.Drawing.Point(2440, 20)
        Me.drp29.Name = "drp29"
        Me.drp29.ReadOnly = True
        clsRpItem30.Abbreviation = ""
        clsRpItem30.ColNumber = 0
        clsRpItem30.Family = RenbeTix.Support.cEnum.RpItemFamily.None
        clsRpItem30.Id = 0
        clsRpItem30.IdItem = 0
        clsRpItem30.Index = 0
        clsRpItem30.LinNumber = 0
        clsRpItem30.RpIdentifier = RenbeTix.Support.cEnum.RpIdentifier.None
        clsRpItem30.Status = RenbeTix.Support.cEnum.Status.NotUsed
        clsRpItem30.Title = ""
        Me.drp29.RpItem = clsRpItem30
        Me.drp29.Size = New System.Drawing.Size(80, 20)
        Me.drp29.TabIndex = 82
        Me.drp29.TabStop = False
        '
        'lbl30
        '
        Me.lbl30.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lbl30.Location = New System.Drawing.Point(2528, 4)
        Me.lbl30.Name = "lbl30"
        Me.lbl30.Size = New System.Drawing.Size(76, 16)
        Me.lbl30.TabIndex = 83
        Me.lbl30.Text = "31"
        Me.lbl30.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'drp30
        '
        Me.drp30.AllowDrop = True
        Me.drp30.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.drp30.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.drp30.ColNumber = 30
        Me.drp30.LinNumber = 0
        Me.drp30.Location = New System.Drawing.Point(2524, 20)
        Me.drp30.Name = "drp30"
        Me.drp30.ReadOnly = True
        clsRpItem31.Abbreviation = ""
        clsRpItem31.ColNumber = 0
        clsRpItem31.Family = RenbeTix.Support.cEnum.RpItemFamily.None
        clsRpItem31.Id = 0
        clsRpItem31.IdItem = 0
        clsRpItem31.Index = 0
        clsRpItem31.LinNumber = 0
        clsRpItem31.RpIdentifier = RenbeTix.Support.cEnum.RpIdentifier.None
        clsRpItem31.Status = RenbeTix.Support.cEnum.Status.NotUsed
        clsRpItem31.Title = ""
        Me.drp30.RpItem = clsRpItem31
        Me.drp30.Size = New System.Drawing.Size(80, 20)
        Me.drp30.TabIndex = 82
        Me.drp30.TabStop = False
        '
        'drp31
        '
        Me.drp31.AllowDrop = True
        Me.drp31.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.drp31.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.drp31.ColNumber = 31
        Me.drp31.LinNumber = 0
        Me.drp31.Location = New System.Drawing.Point(2608, 20)
        Me.drp31.Name = "drp31"
        Me.drp31.ReadOnly = True
        clsRpItem32.Abbreviation = ""
        clsRpItem32.ColNumber = 0
        clsRpItem32.Family = RenbeTix.Support.cEnum.RpItemFamily.None
        clsRpItem32.Id = 0
        clsRpItem32.IdItem = 0
        clsRpItem32.Index = 0
        clsRpItem32.LinNumber = 0
        clsRpItem32.RpIdentifier = RenbeTix.Support.cEnum.RpIdentifier.None
        clsRpItem32.Status = RenbeTix.Support.cEnum.Status.NotUsed
        clsRpItem32.Title = ""
        Me.drp31.RpItem = clsRpItem32
        Me.drp31.Size = New System.Drawing.Size(80, 20)
        Me.drp31.TabIndex = 82
        Me.drp31.TabStop = False
        '
        'lbl31
        '
        Me.lbl31.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lbl31.Location = New System.Drawing.Point(2612, 4)
        Me.lbl31.Name = "lbl31"
        Me.lbl31.Size = New System.Drawing.Size(76, 16)
        Me.lbl31.TabIndex = 83
        Me.lbl31.Text = "32"
        Me.lbl31.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl32
        '
        Me.lbl32.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lbl32.Location = New System.Drawing.Point(2696, 4)
        Me.lbl32.Name = "lbl32"
        Me.lbl32.Size = New System.Drawing.Size(76, 16)
        Me.lbl32.TabIndex = 83
        Me.lbl32.Text = "33"
        Me.lbl32.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'drp32
        '
        Me.drp32.AllowDrop = True
        Me.drp32.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.drp32.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.drp32.ColNumber = 32
        Me.drp32.LinNumber = 0
        Me.drp32.Location = New System.Drawing.Point(2692, 20)
        Me.drp32.Name = "drp32"
        Me.drp32.ReadOnly = True
        clsRpItem33.Abbreviation = ""
        clsRpItem33.ColNumber = 0
        clsRpItem33.Family = RenbeTix.Support.cEnum.RpItemFamily.None
        clsRpItem33.Id = 0
        clsRpItem33.IdItem = 0
        clsRpItem33.Index = 0
        clsRpItem33.LinNumber = 0
        clsRpItem33.RpIdentifier = RenbeTix.Support.cEnum.RpIdentifier.None
        clsRpItem33.Status = RenbeTix.Support.cEnum.Status.NotUsed
        clsRpItem33.Title = ""
        Me.drp32.RpItem = clsRpItem33
        Me.drp32.Size = New System.Drawing.Size(80, 20)
        Me.drp32.TabIndex = 82
        Me.drp32.TabStop = False
        '
        'drp33
        '
        Me.drp33.AllowDrop = True
        Me.drp33.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.drp33.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.drp33.ColNumber = 33
        Me.drp33.LinNumber = 0
        Me.drp33.Location = New System.Drawing.Point(2776, 20)
        Me.drp33.Name = "drp33"
        Me.drp33.ReadOnly = True
        clsRpItem34.Abbreviation = ""
        clsRpItem34.ColNumber = 0
        clsRpItem34.Family = RenbeTix.Support.cEnum.RpItemFamily.None
        clsRpItem34.Id = 0
        clsRpItem34.IdItem = 0
        clsRpItem34.Index = 0
        clsRpItem34.LinNumber = 0
        clsRpItem34.RpIdentifier = RenbeTix.Support.cEnum.RpIdentifier.None
        clsRpItem34.Status = RenbeTix.Support.cEnum.Status.NotUsed
        clsRpItem34.Title = ""
        Me.drp33.RpItem = clsRpItem34
        Me.drp33.Size = New System.Drawing.Size(80, 20)
        Me.drp33.TabIndex = 82
        Me.drp33.TabStop = False
        '
        'lbl33
        '
        Me.lbl33.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lbl33.Location = New System.Drawing.Point(2780, 4)
        Me.lbl33.Name = "lbl33"
        Me.lbl33.Size = New System.Drawing.Size(76, 16)
        Me.lbl33.TabIndex = 83
        Me.lbl33.Text = "34"
        Me.lbl33.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl34
        '
        Me.lbl34.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lbl34.Location = New System.Drawing.Point(2864, 4)
        Me.lbl34.Name = "lbl34"
        Me.lbl34.Size = New System.Drawing.Size(76, 16)
        Me.lbl34.TabIndex = 83
        Me.lbl34.Text = "35"
        Me.lbl34.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'drp34
        '
        Me.drp34.AllowDrop = True
        Me.drp34.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.drp34.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.drp34.ColNumber = 34
        Me.drp34.LinNumber = 0
        Me.drp34.Location = New System.Drawing.Point(2860, 20)
        Me.drp34.Name = "drp34"
        Me.drp34.ReadOnly = True
        clsRpItem35.Abbreviation = ""
        clsRpItem35.ColNumber = 0
        clsRpItem35.Family = RenbeTix.Support.cEnum.RpItemFamily.None
        clsRpItem35.Id = 0
        clsRpItem35.IdItem = 0
        clsRpItem35.Index = 0
        clsRpItem35.LinNumber = 0
        clsRpItem35.RpIdentifier = RenbeTix.Support.cEnum.RpIdentifier.None
        clsRpItem35.Status = RenbeTix.Support.cEnum.Status.NotUsed
        clsRpItem35.Title = ""
        Me.drp34.RpItem = clsRpItem35
        Me.drp34.Size = New System.Drawing.Size(80, 20)
        Me.drp34.TabIndex = 82
        Me.drp34.TabStop = False
        '
        'drp35
        '
        Me.drp35.AllowDrop = True
        Me.drp35.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.drp35.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.drp35.ColNumber = 35
        Me.drp35.LinNumber = 0
        Me.drp35.Location = New System.Drawing.Point(2944, 20)
        Me.drp35.Name = "drp35"
        Me.drp35.ReadOnly = True
        clsRpItem36.Abbreviation = ""
        clsRpItem36.ColNumber = 0
        clsRpItem36.Family = RenbeTix.Support.cEnum.RpItemFamily.None
        clsRpItem36.Id = 0
        clsRpItem36.IdItem = 0
        clsRpItem36.Index = 0
        clsRpItem36.LinNumber = 0
        clsRpItem36.RpIdentifier = RenbeTix.Support.cEnum.RpIdentifier.None
        clsRpItem36.Status = RenbeTix.Support.cEnum.Status.NotUsed
        clsRpItem36.Title = ""
        Me.drp35.RpItem = clsRpItem36
        Me.drp35.Size = New System.Drawing.Size(80, 20)
        Me.drp35.TabIndex = 82
        Me.drp35.TabStop = False
        '
        'lbl35
        '
        Me.lbl35.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lbl35.Location = New System.Drawing.Point(2948, 4)
        Me.lbl35.Name = "lbl35"
        Me.lbl35.Size = New System.Drawing.Size(76, 16)
        Me.lbl35.TabIndex = 83
        Me.lbl35.Text = "36"
        Me.lbl35.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblHeading
        '
        Me.lblHeading.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblHeading.Location = New System.Drawing.Point(20, 107)
        Me.lblHeading.Name = "lblHeading"
        Me.lblHeading.Size = New System.Drawing.Size(108, 14)
        Me.lblHeading.TabIndex = 37
        Me.lblHeading.Text = "Column Headings:"
        '
        'lstMan
        '
        Me.lstMan.Location = New System.Drawing.Point(23, 200)
        Me.lstMan.Name = "lstMan"
        Me.lstMan.Size = New System.Drawing.Size(164, 225)
        Me.lstMan.TabIndex = 44
        '
        'cboSort
        '
        Me.cboSort.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSort.Location = New System.Drawing.Point(108, 68)
        Me.cboSort.MaxDropDownItems = 50
        Me.cboSort.Name = "cboSort"
        Me.cboSort.Size = New System.Drawing.Size(188, 21)
        Me.cboSort.TabIndex = 33
        '
        'lblSort
        '
        Me.lblSort.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblSort.Location = New System.Drawing.Point(20, 72)
        Me.lblSort.Name = "lblSort"
        Me.lblSort.Size = New System.Drawing.Size(84, 16)
        Me.lblSort.TabIndex = 32
        Me.lblSort.Text = "Sort by:"
        '
        'nudColumns
        '
        Me.nudColumns.Location = New System.Drawing.Point(660, 24)
        Me.nudColumns.Maximum = New Decimal(New Integer() {36, 0, 0, 0})
        Me.nudColumns.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudColumns.Name = "nudColumns"
        Me.nudColumns.Size = New System.Drawing.Size(48, 20)
        Me.nudColumns.TabIndex = 36
        Me.nudColumns.Value = New Decimal(New Integer() {2, 0, 0, 0})
        '
        'lblColumns
        '
        Me.lblColumns.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblColumns.Location = New System.Drawing.Point(556, 28)
        Me.lblColumns.Name = "lblColumns"
        Me.lblColumns.Size = New System.Drawing.Size(100, 16)
        Me.lblColumns.TabIndex = 35
        Me.lblColumns.Text = "Columns Per Page:"
        '
        'grpInclude
        '
        Me.grpInclude.Controls.Add(Me.chkInactive)
        Me.grpInclude.Controls.Add(Me.chkActive)
        Me.grpInclude.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpInclude.Location = New System.Drawing.Point(324, 13)
        Me.grpInclude.Name = "grpInclude"
        Me.grpInclude.Size = New System.Drawing.Size(200, 79)
        Me.grpInclude.TabIndex = 34
        Me.grpInclude.TabStop = False
        Me.grpInclude.Text = "Include"
        '
        'chkInactive
        '
        Me.chkInactive.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkInactive.Location = New System.Drawing.Point(16, 48)
        Me.chkInactive.Name = "chkInactive"
        Me.chkInactive.Size = New System.Drawing.Size(140, 16)
        Me.chkInactive.TabIndex = 1
        Me.chkInactive.Text = "Inactive recipients."
        '
        'chkActive
        '
        Me.chkActive.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkActive.Location = New System.Drawing.Point(16, 24)
        Me.chkActive.Name = "chkActive"
        Me.chkActive.Size = New System.Drawing.Size(140, 16)
        Me.chkActive.TabIndex = 0
        Me.chkActive.Text = "Active recipients."
        '
        'txtButton
        '
        Me.txtButton.Location = New System.Drawing.Point(108, 44)
        Me.txtButton.MaxLength = 12
        Me.txtButton.Name = "txtButton"
        Me.txtButton.Size = New System.Drawing.Size(92, 20)
        Me.txtButton.TabIndex = 31
        '
        'txtTitle
        '
        Me.txtTitle.Location = New System.Drawing.Point(108, 20)
        Me.txtTitle.MaxLength = 30
        Me.txtTitle.Name = "txtTitle"
        Me.txtTitle.Size = New System.Drawing.Size(188, 20)
        Me.txtTitle.TabIndex = 29
        '
        'lblButton
        '
        Me.lblButton.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblButton.Location = New System.Drawing.Point(20, 48)
        Me.lblButton.Name = "lblButton"
        Me.lblButton.Size = New System.Drawing.Size(84, 16)
        Me.lblButton.TabIndex = 30
        Me.lblButton.Text = "Button Caption:"
        '
        'lblTitle
        '
        Me.lblTitle.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblTitle.Location = New System.Drawing.Point(20, 24)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(83, 16)
        Me.lblTitle.TabIndex = 28
        Me.lblTitle.Text = "Report Title:"
        '
        'btnClear
        '
        Me.btnClear.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnClear.Location = New System.Drawing.Point(400, 440)
        Me.btnClear.Name = "btnClear"
        Me.btnClear.Size = New System.Drawing.Size(96, 24)
        Me.btnClear.TabIndex = 52
        Me.btnClear.Text = "Clear"
        '
        'btnHelp
        '
        Me.btnHelp.CausesValidation = False
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnHelp.Location = New System.Drawing.Point(609, 440)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(96, 24)
        Me.btnHelp.TabIndex = 54
        Me.btnHelp.Text = "Help"
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(504, 440)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(96, 24)
        Me.btnCancel.TabIndex = 53
        Me.btnCancel.Text = "Cancel"
        '
        'btnOK
        '
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOK.Location = New System.Drawing.Point(296, 440)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(96, 24)
        Me.btnOK.TabIndex = 51
        Me.btnOK.Text = "OK"
        '
        'chkTerminated
        '
        Me.chkTerminated.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkTerminated.Location = New System.Drawing.Point(551, 50)
        Me.chkTerminated.Name = "chkTerminated"
        Me.chkTerminated.Size = New System.Drawing.Size(157, 45)
        Me.chkTerminated.TabIndex = 56
        Me.chkTerminated.Text = "Include only recipients" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "terminated in " & _
            "the current year."
        '
        'pnlSizeScroll
        '
        Me.pnlSizeScroll.Location = New System.Drawing.Point(67, 101)
        Me.pnlSizeScroll.Name = "pnlSizeScroll"
        Me.pnlSizeScroll.Size = New System.Drawing.Size(594, 4)
        Me.pnlSizeScroll.TabIndex = 59
        Me.pnlSizeScroll.Visible = False
        '
        'pnlSizeFixed
        '
        Me.pnlSizeFixed.Location = New System.Drawing.Point(18, 95)
        Me.pnlSizeFixed.Name = "pnlSizeFixed"
        Me.pnlSizeFixed.Size = New System.Drawing.Size(676, 4)
        Me.pnlSizeFixed.TabIndex = 58
        Me.pnlSizeFixed.Visible = False
        '
        'frmRxMN_Management_Setup_1099
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(726, 480)
        Me.Controls.Add(Me.pnlSizeScroll)
        Me.Controls.Add(Me.pnlSizeFixed)
        Me.Controls.Add(Me.chkTerminated)
        Me.Controls.Add(Me.lblDed)
        Me.Controls.Add(Me.lstDed)
        Me.Controls.Add(Me.lblTax)
        Me.Controls.Add(Me.lstTax)
        Me.Controls.Add(Me.lblCmp)
        Me.Controls.Add(Me.lstCmp)
        Me.Controls.Add(Me.lblMan)
        Me.Controls.Add(Me.btnRight)
        Me.Controls.Add(Me.btnLeft)
        Me.Controls.Add(Me.rptRight)
        Me.Controls.Add(Me.rptLeft)
        Me.Controls.Add(Me.pnlOut)
        Me.Controls.Add(Me.lblHeading)
        Me.Controls.Add(Me.lstMan)
        Me.Controls.Add(Me.cboSort)
        Me.Controls.Add(Me.lblSort)
        Me.Controls.Add(Me.nudColumns)
        Me.Controls.Add(Me.lblColumns)
        Me.Controls.Add(Me.grpInclude)
        Me.Controls.Add(Me.txtButton)
        Me.Controls.Add(Me.txtTitle)
        Me.Controls.Add(Me.lblButton)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.btnClear)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmRxMN_Management_Setup_1099"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = " Form 1099 Management Report Setup"
        Me.pnlOut.ResumeLayout(False)
        Me.pnlIn.ResumeLayout(False)
        Me.pnlIn.PerformLayout()
        CType(Me.nudColumns, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpInclude.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

#End Region

End Class
End Namespace
