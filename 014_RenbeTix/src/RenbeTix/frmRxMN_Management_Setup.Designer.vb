Namespace RenbeTix
Partial Class frmRxMN_Management_Setup
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmRxMN_Management_Setup))
        Dim RpItem1 As New clsRpItem
        Dim RpItem2 As New clsRpItem
        Dim RpItem3 As New clsRpItem
        Dim RpItem4 As New clsRpItem
        Dim RpItem5 As New clsRpItem
        Dim RpItem6 As New clsRpItem
        Dim RpItem7 As New clsRpItem
        Dim RpItem8 As New clsRpItem
        Dim RpItem9 As New clsRpItem
        Dim RpItem10 As New clsRpItem
        Dim RpItem11 As New clsRpItem
        Dim RpItem12 As New clsRpItem
        Dim RpItem13 As New clsRpItem
        Dim RpItem14 As New clsRpItem
        Dim RpItem15 As New clsRpItem
        Dim RpItem16 As New clsRpItem
        Dim RpItem17 As New clsRpItem
        Dim RpItem18 As New clsRpItem
        Dim RpItem19 As New clsRpItem
        Dim RpItem20 As New clsRpItem
        Dim RpItem21 As New clsRpItem
        Dim RpItem22 As New clsRpItem
        Dim RpItem23 As New clsRpItem
        Dim RpItem24 As New clsRpItem
        Dim RpItem25 As New clsRpItem
        Dim RpItem26 As New clsRpItem
        Dim RpItem27 As New clsRpItem
        Dim RpItem28 As New clsRpItem
        Dim RpItem29 As New clsRpItem
        Dim RpItem30 As New clsRpItem
        Dim RpItem31 As New clsRpItem
        Dim RpItem32 As New clsRpItem
        Dim RpItem33 As New clsRpItem
        Dim RpItem34 As New clsRpItem
        Dim RpItem35 As New clsRpItem
        Dim RpItem36 As New clsRpItem
        Me.lblLv = New System.Windows.Forms.Label
        Me.lstLv = New System.Windows.Forms.ListBox
        Me.lblDed = New System.Windows.Forms.Label
        Me.lstDed = New System.Windows.Forms.ListBox
        Me.lblInc = New System.Windows.Forms.Label
        Me.lstInc = New System.Windows.Forms.ListBox
        Me.lblMan = New System.Windows.Forms.Label
        Me.btnRight = New System.Windows.Forms.Button
        Me.btnLeft = New System.Windows.Forms.Button
        Me.rptRight = New RenbeTix.Controls.RepeatButton
        Me.rptLeft = New RenbeTix.Controls.RepeatButton
        Me.pnlOut = New System.Windows.Forms.Panel
        Me.pnlIn = New System.Windows.Forms.Panel
        Me.LabelSlot09 = New System.Windows.Forms.Label
        Me.DropSlot09 = New RenbeTix.Controls.DropBox
        Me.LabelSlot10 = New System.Windows.Forms.Label
        Me.DropSlot10 = New RenbeTix.Controls.DropBox
        Me.LabelSlot08 = New System.Windows.Forms.Label
        Me.DropSlot08 = New RenbeTix.Controls.DropBox
        Me.LabelSlot07 = New System.Windows.Forms.Label
        Me.DropSlot07 = New RenbeTix.Controls.DropBox
        Me.LabelSlot06 = New System.Windows.Forms.Label
        Me.DropSlot06 = New RenbeTix.Controls.DropBox
        Me.LabelSlot05 = New System.Windows.Forms.Label
        Me.DropSlot05 = New RenbeTix.Controls.DropBox
        Me.LabelSlot04 = New System.Windows.Forms.Label
        Me.DropSlot04 = New RenbeTix.Controls.DropBox
        Me.LabelSlot03 = New System.Windows.Forms.Label
        Me.DropSlot03 = New RenbeTix.Controls.DropBox
        Me.LabelSlot02 = New System.Windows.Forms.Label
        Me.LabelSlot01 = New System.Windows.Forms.Label
        Me.LabelSlot00 = New System.Windows.Forms.Label
        Me.DropSlot02 = New RenbeTix.Controls.DropBox
        Me.DropSlot01 = New RenbeTix.Controls.DropBox
        Me.DropSlot00 = New RenbeTix.Controls.DropBox
        Me.LabelSlot11 = New System.Windows.Forms.Label
        Me.DropSlot11 = New RenbeTix.Controls.DropBox
        Me.DropSlot12 = New RenbeTix.Controls.DropBox
        Me.LabelSlot12 = New System.Windows.Forms.Label
        Me.LabelSlot13 = New System.Windows.Forms.Label
        Me.DropSlot13 = New RenbeTix.Controls.DropBox
        Me.LabelSlot14 = New System.Windows.Forms.Label
        Me.DropSlot14 = New RenbeTix.Controls.DropBox
        Me.DropSlot15 = New RenbeTix.Controls.DropBox
        Me.LabelSlot15 = New System.Windows.Forms.Label
        Me.DropBox16 = New RenbeTix.Controls.DropBox
        Me.Label16 = New System.Windows.Forms.Label
        Me.DropBox17 = New RenbeTix.Controls.DropBox
        Me.Label17 = New System.Windows.Forms.Label
        Me.Label18 = New System.Windows.Forms.Label
        Me.DropBox18 = New RenbeTix.Controls.DropBox
        Me.Label19 = New System.Windows.Forms.Label
        Me.DropBox19 = New RenbeTix.Controls.DropBox
        Me.DropBox20 = New RenbeTix.Controls.DropBox
        Me.Label20 = New System.Windows.Forms.Label
        Me.Label21 = New System.Windows.Forms.Label
        Me.DropBox21 = New RenbeTix.Controls.DropBox
        Me.Label22 = New System.Windows.Forms.Label
        Me.DropBox22 = New RenbeTix.Controls.DropBox
        Me.Label23 = New System.Windows.Forms.Label
        Me.DropBox23 = New RenbeTix.Controls.DropBox
        Me.Label24 = New System.Windows.Forms.Label
        Me.DropBox24 = New RenbeTix.Controls.DropBox
        Me.Label25 = New System.Windows.Forms.Label
        Me.DropBox25 = New RenbeTix.Controls.DropBox
        Me.Label26 = New System.Windows.Forms.Label
        Me.DropBox26 = New RenbeTix.Controls.DropBox
        Me.Label27 = New System.Windows.Forms.Label
        Me.DropBox27 = New RenbeTix.Controls.DropBox
        Me.Label28 = New System.Windows.Forms.Label
        Me.DropBox28 = New RenbeTix.Controls.DropBox
        Me.Label29 = New System.Windows.Forms.Label
        Me.DropBox29 = New RenbeTix.Controls.DropBox
        Me.Label30 = New System.Windows.Forms.Label
        Me.DropBox30 = New RenbeTix.Controls.DropBox
        Me.DropBox31 = New RenbeTix.Controls.DropBox
        Me.Label31 = New System.Windows.Forms.Label
        Me.Label32 = New System.Windows.Forms.Label
        Me.DropBox32 = New RenbeTix.Controls.DropBox
        Me.DropBox33 = New RenbeTix.Controls.DropBox
        Me.Label33 = New System.Windows.Forms.Label
        Me.Label34 = New System.Windows.Forms.Label
        Me.DropBox34 = New RenbeTix.Controls.DropBox
        Me.DropBox35 = New RenbeTix.Controls.DropBox
        Me.Label35 = New System.Windows.Forms.Label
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
        Me.lblButton = New System.Windows.Forms.Label
        Me.txtTitle = New System.Windows.Forms.TextBox
        Me.lblTitle = New System.Windows.Forms.Label
        Me.btnClear = New System.Windows.Forms.Button
        Me.btnHelp = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnOK = New System.Windows.Forms.Button
        Me.chkTerminated = New System.Windows.Forms.CheckBox
        Me.pnlSizeFixed = New System.Windows.Forms.Panel
        Me.pnlSizeScroll = New System.Windows.Forms.Panel
        Me.btnNewHire = New System.Windows.Forms.Button
        Me.pnlOut.SuspendLayout()
        Me.pnlIn.SuspendLayout()
        CType(Me.nudColumns, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpInclude.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblLv
        '
        Me.lblLv.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblLv.Location = New System.Drawing.Point(543, 186)
        Me.lblLv.Name = "lblLv"
        Me.lblLv.Size = New System.Drawing.Size(148, 12)
        Me.lblLv.TabIndex = 49
        Me.lblLv.Text = "Leave Rates:"
        '
        'lstLv
        '
        Me.lstLv.Location = New System.Drawing.Point(539, 200)
        Me.lstLv.Name = "lstLv"
        Me.lstLv.Size = New System.Drawing.Size(164, 225)
        Me.lstLv.TabIndex = 50
        '
        'lblDed
        '
        Me.lblDed.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblDed.Location = New System.Drawing.Point(371, 186)
        Me.lblDed.Name = "lblDed"
        Me.lblDed.Size = New System.Drawing.Size(148, 12)
        Me.lblDed.TabIndex = 47
        Me.lblDed.Text = "Deduction Rates:"
        '
        'lstDed
        '
        Me.lstDed.Location = New System.Drawing.Point(367, 200)
        Me.lstDed.Name = "lstDed"
        Me.lstDed.Size = New System.Drawing.Size(164, 225)
        Me.lstDed.TabIndex = 48
        '
        'lblInc
        '
        Me.lblInc.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblInc.Location = New System.Drawing.Point(199, 186)
        Me.lblInc.Name = "lblInc"
        Me.lblInc.Size = New System.Drawing.Size(148, 12)
        Me.lblInc.TabIndex = 45
        Me.lblInc.Text = "Income Rates:"
        '
        'lstInc
        '
        Me.lstInc.Location = New System.Drawing.Point(195, 200)
        Me.lstInc.Name = "lstInc"
        Me.lstInc.Size = New System.Drawing.Size(164, 225)
        Me.lstInc.TabIndex = 46
        '
        'lblMan
        '
        Me.lblMan.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblMan.Location = New System.Drawing.Point(27, 186)
        Me.lblMan.Name = "lblMan"
        Me.lblMan.Size = New System.Drawing.Size(148, 12)
        Me.lblMan.TabIndex = 43
        Me.lblMan.Text = "Employee Data:"
        '
        'btnRight
        '
        Me.btnRight.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnRight.Image = CType(resources.GetObject("btnRight.Image"), System.Drawing.Image)
        Me.btnRight.Location = New System.Drawing.Point(690, 145)
        Me.btnRight.Name = "btnRight"
        Me.btnRight.Size = New System.Drawing.Size(20, 20)
        Me.btnRight.TabIndex = 42
        Me.btnRight.TabStop = False
        '
        'btnLeft
        '
        Me.btnLeft.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnLeft.Image = CType(resources.GetObject("btnLeft.Image"), System.Drawing.Image)
        Me.btnLeft.Location = New System.Drawing.Point(20, 145)
        Me.btnLeft.Name = "btnLeft"
        Me.btnLeft.Size = New System.Drawing.Size(20, 20)
        Me.btnLeft.TabIndex = 38
        Me.btnLeft.TabStop = False
        '
        'rptRight
        '
        Me.rptRight.Location = New System.Drawing.Point(666, 145)
        Me.rptRight.Name = "rptRight"
        Me.rptRight.Orientation = RenbeTix.Support.cEnum.Orientation.Up
        Me.rptRight.Size = New System.Drawing.Size(20, 20)
        Me.rptRight.TabIndex = 41
        Me.rptRight.TabStop = False
        '
        'rptLeft
        '
        Me.rptLeft.Location = New System.Drawing.Point(44, 145)
        Me.rptLeft.Name = "rptLeft"
        Me.rptLeft.Orientation = RenbeTix.Support.cEnum.Orientation.Down
        Me.rptLeft.Size = New System.Drawing.Size(20, 20)
        Me.rptLeft.TabIndex = 39
        Me.rptLeft.TabStop = False
        '
        'pnlOut
        '
        Me.pnlOut.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlOut.Controls.Add(Me.pnlIn)
        Me.pnlOut.Location = New System.Drawing.Point(68, 124)
        Me.pnlOut.Name = "pnlOut"
        Me.pnlOut.Size = New System.Drawing.Size(594, 48)
        Me.pnlOut.TabIndex = 40
        '
        'pnlIn
        '
        Me.pnlIn.Controls.Add(Me.LabelSlot09)
        Me.pnlIn.Controls.Add(Me.DropSlot09)
        Me.pnlIn.Controls.Add(Me.LabelSlot10)
        Me.pnlIn.Controls.Add(Me.DropSlot10)
        Me.pnlIn.Controls.Add(Me.LabelSlot08)
        Me.pnlIn.Controls.Add(Me.DropSlot08)
        Me.pnlIn.Controls.Add(Me.LabelSlot07)
        Me.pnlIn.Controls.Add(Me.DropSlot07)
        Me.pnlIn.Controls.Add(Me.LabelSlot06)
        Me.pnlIn.Controls.Add(Me.DropSlot06)
        Me.pnlIn.Controls.Add(Me.LabelSlot05)
        Me.pnlIn.Controls.Add(Me.DropSlot05)
        Me.pnlIn.Controls.Add(Me.LabelSlot04)
        Me.pnlIn.Controls.Add(Me.DropSlot04)
        Me.pnlIn.Controls.Add(Me.LabelSlot03)
        Me.pnlIn.Controls.Add(Me.DropSlot03)
        Me.pnlIn.Controls.Add(Me.LabelSlot02)
        Me.pnlIn.Controls.Add(Me.LabelSlot01)
        Me.pnlIn.Controls.Add(Me.LabelSlot00)
        Me.pnlIn.Controls.Add(Me.DropSlot02)
        Me.pnlIn.Controls.Add(Me.DropSlot01)
        Me.pnlIn.Controls.Add(Me.DropSlot00)
        Me.pnlIn.Controls.Add(Me.LabelSlot11)
        Me.pnlIn.Controls.Add(Me.DropSlot11)
        Me.pnlIn.Controls.Add(Me.DropSlot12)
        Me.pnlIn.Controls.Add(Me.LabelSlot12)
        Me.pnlIn.Controls.Add(Me.LabelSlot13)
        Me.pnlIn.Controls.Add(Me.DropSlot13)
        Me.pnlIn.Controls.Add(Me.LabelSlot14)
        Me.pnlIn.Controls.Add(Me.DropSlot14)
        Me.pnlIn.Controls.Add(Me.DropSlot15)
        Me.pnlIn.Controls.Add(Me.LabelSlot15)
        Me.pnlIn.Controls.Add(Me.DropBox16)
        Me.pnlIn.Controls.Add(Me.Label16)
        Me.pnlIn.Controls.Add(Me.DropBox17)
        Me.pnlIn.Controls.Add(Me.Label17)
        Me.pnlIn.Controls.Add(Me.Label18)
        Me.pnlIn.Controls.Add(Me.DropBox18)
        Me.pnlIn.Controls.Add(Me.Label19)
        Me.pnlIn.Controls.Add(Me.DropBox19)
        Me.pnlIn.Controls.Add(Me.DropBox20)
        Me.pnlIn.Controls.Add(Me.Label20)
        Me.pnlIn.Controls.Add(Me.Label21)
        Me.pnlIn.Controls.Add(Me.DropBox21)
        Me.pnlIn.Controls.Add(Me.Label22)
        Me.pnlIn.Controls.Add(Me.DropBox22)
        Me.pnlIn.Controls.Add(Me.Label23)
        Me.pnlIn.Controls.Add(Me.DropBox23)
        Me.pnlIn.Controls.Add(Me.Label24)
        Me.pnlIn.Controls.Add(Me.DropBox24)
        Me.pnlIn.Controls.Add(Me.Label25)
        Me.pnlIn.Controls.Add(Me.DropBox25)
        Me.pnlIn.Controls.Add(Me.Label26)
        Me.pnlIn.Controls.Add(Me.DropBox26)
        Me.pnlIn.Controls.Add(Me.Label27)
        Me.pnlIn.Controls.Add(Me.DropBox27)
        Me.pnlIn.Controls.Add(Me.Label28)
        Me.pnlIn.Controls.Add(Me.DropBox28)
        Me.pnlIn.Controls.Add(Me.Label29)
        Me.pnlIn.Controls.Add(Me.DropBox29)
        Me.pnlIn.Controls.Add(Me.Label30)
        Me.pnlIn.Controls.Add(Me.DropBox30)
        Me.pnlIn.Controls.Add(Me.DropBox31)
        Me.pnlIn.Controls.Add(Me.Label31)
        Me.pnlIn.Controls.Add(Me.Label32)
        Me.pnlIn.Controls.Add(Me.DropBox32)
        Me.pnlIn.Controls.Add(Me.DropBox33)
        Me.pnlIn.Controls.Add(Me.Label33)
        Me.pnlIn.Controls.Add(Me.Label34)
        Me.pnlIn.Controls.Add(Me.DropBox34)
        Me.pnlIn.Controls.Add(Me.DropBox35)
        Me.pnlIn.Controls.Add(Me.Label35)
        Me.pnlIn.Location = New System.Drawing.Point(0, 0)
        Me.pnlIn.Name = "pnlIn"
        Me.pnlIn.Size = New System.Drawing.Size(3044, 44)
        Me.pnlIn.TabIndex = 0
        '
        'LabelSlot09
        '
        Me.LabelSlot09.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.LabelSlot09.Location = New System.Drawing.Point(764, 4)
        Me.LabelSlot09.Name = "lbl09"
        Me.LabelSlot09.Size = New System.Drawing.Size(76, 16)
        Me.LabelSlot09.TabIndex = 33
        Me.LabelSlot09.Text = "10"
        Me.LabelSlot09.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'DropSlot09
        '
        Me.DropSlot09.AllowDrop = True
        Me.DropSlot09.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.DropSlot09.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DropSlot09.ColNumber = 9
        Me.DropSlot09.LinNumber = 0
        Me.DropSlot09.Location = New System.Drawing.Point(760, 20)
        Me.DropSlot09.Name = "drp09"
        Me.DropSlot09.ReadOnly = True
        RpItem1.Abbreviation = ""
        RpItem1.ColNumber = 0
        RpItem1.Family = RenbeTix.Support.cEnum.RpItemFamily.Deduction
        RpItem1.Id = 0
        RpItem1.IdItem = 0
        RpItem1.Index = 0
        RpItem1.LinNumber = 0
        RpItem1.RpIdentifier = RenbeTix.Support.cEnum.RpIdentifier.Blank
        RpItem1.Status = RenbeTix.Support.cEnum.Status.Busy
        RpItem1.Title = ""
        Me.DropSlot09.RpItem = RpItem1
        Me.DropSlot09.Size = New System.Drawing.Size(80, 20)
        Me.DropSlot09.TabIndex = 32
        Me.DropSlot09.TabStop = False
        '
        'LabelSlot10
        '
        Me.LabelSlot10.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.LabelSlot10.Location = New System.Drawing.Point(848, 4)
        Me.LabelSlot10.Name = "lbl10"
        Me.LabelSlot10.Size = New System.Drawing.Size(76, 16)
        Me.LabelSlot10.TabIndex = 31
        Me.LabelSlot10.Text = "11"
        Me.LabelSlot10.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'DropSlot10
        '
        Me.DropSlot10.AllowDrop = True
        Me.DropSlot10.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.DropSlot10.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DropSlot10.ColNumber = 10
        Me.DropSlot10.LinNumber = 0
        Me.DropSlot10.Location = New System.Drawing.Point(844, 20)
        Me.DropSlot10.Name = "drp10"
        Me.DropSlot10.ReadOnly = True
        RpItem2.Abbreviation = ""
        RpItem2.ColNumber = 0
        RpItem2.Family = RenbeTix.Support.cEnum.RpItemFamily.Deduction
        RpItem2.Id = 0
        RpItem2.IdItem = 0
        RpItem2.Index = 0
        RpItem2.LinNumber = 0
        RpItem2.RpIdentifier = RenbeTix.Support.cEnum.RpIdentifier.Blank
        RpItem2.Status = RenbeTix.Support.cEnum.Status.Busy
        RpItem2.Title = ""
        Me.DropSlot10.RpItem = RpItem2
        Me.DropSlot10.Size = New System.Drawing.Size(80, 20)
        Me.DropSlot10.TabIndex = 30
        Me.DropSlot10.TabStop = False
        '
        'LabelSlot08
        '
        Me.LabelSlot08.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.LabelSlot08.Location = New System.Drawing.Point(680, 4)
        Me.LabelSlot08.Name = "lbl08"
        Me.LabelSlot08.Size = New System.Drawing.Size(76, 16)
        Me.LabelSlot08.TabIndex = 29
        Me.LabelSlot08.Text = "9"
        Me.LabelSlot08.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'DropSlot08
        '
        Me.DropSlot08.AllowDrop = True
        Me.DropSlot08.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.DropSlot08.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DropSlot08.ColNumber = 8
        Me.DropSlot08.LinNumber = 0
        Me.DropSlot08.Location = New System.Drawing.Point(676, 20)
        Me.DropSlot08.Name = "drp08"
        Me.DropSlot08.ReadOnly = True
        RpItem3.Abbreviation = ""
        RpItem3.ColNumber = 0
        RpItem3.Family = RenbeTix.Support.cEnum.RpItemFamily.Deduction
        RpItem3.Id = 0
        RpItem3.IdItem = 0
        RpItem3.Index = 0
        RpItem3.LinNumber = 0
        RpItem3.RpIdentifier = RenbeTix.Support.cEnum.RpIdentifier.Blank
        RpItem3.Status = RenbeTix.Support.cEnum.Status.Busy
        RpItem3.Title = ""
        Me.DropSlot08.RpItem = RpItem3
        Me.DropSlot08.Size = New System.Drawing.Size(80, 20)
        Me.DropSlot08.TabIndex = 28
        Me.DropSlot08.TabStop = False
        '
        'LabelSlot07
        '
        Me.LabelSlot07.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.LabelSlot07.Location = New System.Drawing.Point(596, 4)
        Me.LabelSlot07.Name = "lbl07"
        Me.LabelSlot07.Size = New System.Drawing.Size(76, 16)
        Me.LabelSlot07.TabIndex = 27
        Me.LabelSlot07.Text = "8"
        Me.LabelSlot07.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'DropSlot07
        '
        Me.DropSlot07.AllowDrop = True
        Me.DropSlot07.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.DropSlot07.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DropSlot07.ColNumber = 7
        Me.DropSlot07.LinNumber = 0
        Me.DropSlot07.Location = New System.Drawing.Point(592, 20)
        Me.DropSlot07.Name = "drp07"
        Me.DropSlot07.ReadOnly = True
        RpItem4.Abbreviation = ""
        RpItem4.ColNumber = 0
        RpItem4.Family = RenbeTix.Support.cEnum.RpItemFamily.Deduction
        RpItem4.Id = 0
        RpItem4.IdItem = 0
        RpItem4.Index = 0
        RpItem4.LinNumber = 0
        RpItem4.RpIdentifier = RenbeTix.Support.cEnum.RpIdentifier.Blank
        RpItem4.Status = RenbeTix.Support.cEnum.Status.Busy
        RpItem4.Title = ""
        Me.DropSlot07.RpItem = RpItem4
        Me.DropSlot07.Size = New System.Drawing.Size(80, 20)
        Me.DropSlot07.TabIndex = 26
        Me.DropSlot07.TabStop = False
        '
        'LabelSlot06
        '
        Me.LabelSlot06.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.LabelSlot06.Location = New System.Drawing.Point(512, 4)
        Me.LabelSlot06.Name = "lbl06"
        Me.LabelSlot06.Size = New System.Drawing.Size(76, 16)
        Me.LabelSlot06.TabIndex = 25
        Me.LabelSlot06.Text = "7"
        Me.LabelSlot06.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'DropSlot06
        '
        Me.DropSlot06.AllowDrop = True
        Me.DropSlot06.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.DropSlot06.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DropSlot06.ColNumber = 6
        Me.DropSlot06.LinNumber = 0
        Me.DropSlot06.Location = New System.Drawing.Point(508, 20)
        Me.DropSlot06.Name = "drp06"
        Me.DropSlot06.ReadOnly = True
        RpItem5.Abbreviation = ""
        RpItem5.ColNumber = 0
        RpItem5.Family = RenbeTix.Support.cEnum.RpItemFamily.Deduction
        RpItem5.Id = 0
        RpItem5.IdItem = 0
        RpItem5.Index = 0
        RpItem5.LinNumber = 0
        RpItem5.RpIdentifier = RenbeTix.Support.cEnum.RpIdentifier.Blank
        RpItem5.Status = RenbeTix.Support.cEnum.Status.Busy
        RpItem5.Title = ""
        Me.DropSlot06.RpItem = RpItem5
        Me.DropSlot06.Size = New System.Drawing.Size(80, 20)
        Me.DropSlot06.TabIndex = 24
        Me.DropSlot06.TabStop = False
        '
        'LabelSlot05
        '
        Me.LabelSlot05.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.LabelSlot05.Location = New System.Drawing.Point(428, 4)
        Me.LabelSlot05.Name = "lbl05"
        Me.LabelSlot05.Size = New System.Drawing.Size(76, 16)
        Me.LabelSlot05.TabIndex = 23
        Me.LabelSlot05.Text = "6"
        Me.LabelSlot05.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'DropSlot05
        '
        Me.DropSlot05.AllowDrop = True
        Me.DropSlot05.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.DropSlot05.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DropSlot05.ColNumber = 5
        Me.DropSlot05.LinNumber = 0
        Me.DropSlot05.Location = New System.Drawing.Point(424, 20)
        Me.DropSlot05.Name = "drp05"
        Me.DropSlot05.ReadOnly = True
        RpItem6.Abbreviation = ""
        RpItem6.ColNumber = 0
        RpItem6.Family = RenbeTix.Support.cEnum.RpItemFamily.Deduction
        RpItem6.Id = 0
        RpItem6.IdItem = 0
        RpItem6.Index = 0
        RpItem6.LinNumber = 0
        RpItem6.RpIdentifier = RenbeTix.Support.cEnum.RpIdentifier.Blank
        RpItem6.Status = RenbeTix.Support.cEnum.Status.Busy
        RpItem6.Title = ""
        Me.DropSlot05.RpItem = RpItem6
        Me.DropSlot05.Size = New System.Drawing.Size(80, 20)
        Me.DropSlot05.TabIndex = 22
        Me.DropSlot05.TabStop = False
        '
        'LabelSlot04
        '
        Me.LabelSlot04.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.LabelSlot04.Location = New System.Drawing.Point(344, 4)
        Me.LabelSlot04.Name = "lbl04"
        Me.LabelSlot04.Size = New System.Drawing.Size(76, 16)
        Me.LabelSlot04.TabIndex = 21
        Me.LabelSlot04.Text = "5"
        Me.LabelSlot04.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'DropSlot04
        '
        Me.DropSlot04.AllowDrop = True
        Me.DropSlot04.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.DropSlot04.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DropSlot04.ColNumber = 4
        Me.DropSlot04.LinNumber = 0
        Me.DropSlot04.Location = New System.Drawing.Point(340, 20)
        Me.DropSlot04.Name = "drp04"
        Me.DropSlot04.ReadOnly = True
        RpItem7.Abbreviation = ""
        RpItem7.ColNumber = 0
        RpItem7.Family = RenbeTix.Support.cEnum.RpItemFamily.Deduction
        RpItem7.Id = 0
        RpItem7.IdItem = 0
        RpItem7.Index = 0
        RpItem7.LinNumber = 0
        RpItem7.RpIdentifier = RenbeTix.Support.cEnum.RpIdentifier.Blank
        RpItem7.Status = RenbeTix.Support.cEnum.Status.Busy
        RpItem7.Title = ""
        Me.DropSlot04.RpItem = RpItem7
        Me.DropSlot04.Size = New System.Drawing.Size(80, 20)
        Me.DropSlot04.TabIndex = 20
        Me.DropSlot04.TabStop = False
        '
        'LabelSlot03
        '
        Me.LabelSlot03.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.LabelSlot03.Location = New System.Drawing.Point(260, 4)
        Me.LabelSlot03.Name = "lbl03"
        Me.LabelSlot03.Size = New System.Drawing.Size(76, 16)
        Me.LabelSlot03.TabIndex = 19
        Me.LabelSlot03.Text = "4"
        Me.LabelSlot03.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'DropSlot03
        '
        Me.DropSlot03.AllowDrop = True
        Me.DropSlot03.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.DropSlot03.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DropSlot03.ColNumber = 3
        Me.DropSlot03.LinNumber = 0
        Me.DropSlot03.Location = New System.Drawing.Point(256, 20)
        Me.DropSlot03.Name = "drp03"
        Me.DropSlot03.ReadOnly = True
        RpItem8.Abbreviation = ""
        RpItem8.ColNumber = 0
        RpItem8.Family = RenbeTix.Support.cEnum.RpItemFamily.Deduction
        RpItem8.Id = 0
        RpItem8.IdItem = 0
        RpItem8.Index = 0
        RpItem8.LinNumber = 0
        RpItem8.RpIdentifier = RenbeTix.Support.cEnum.RpIdentifier.Blank
        RpItem8.Status = RenbeTix.Support.cEnum.Status.Busy
        RpItem8.Title = ""
        Me.DropSlot03.RpItem = RpItem8
        Me.DropSlot03.Size = New System.Drawing.Size(80, 20)
        Me.DropSlot03.TabIndex = 18
        Me.DropSlot03.TabStop = False
        '
        'LabelSlot02
        '
        Me.LabelSlot02.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.LabelSlot02.Location = New System.Drawing.Point(176, 4)
        Me.LabelSlot02.Name = "lbl02"
        Me.LabelSlot02.Size = New System.Drawing.Size(76, 16)
        Me.LabelSlot02.TabIndex = 17
        Me.LabelSlot02.Text = "3"
        Me.LabelSlot02.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabelSlot01
        '
        Me.LabelSlot01.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.LabelSlot01.Location = New System.Drawing.Point(92, 4)
        Me.LabelSlot01.Name = "lbl01"
        Me.LabelSlot01.Size = New System.Drawing.Size(76, 16)
        Me.LabelSlot01.TabIndex = 16
        Me.LabelSlot01.Text = "2"
        Me.LabelSlot01.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabelSlot00
        '
        Me.LabelSlot00.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.LabelSlot00.Location = New System.Drawing.Point(8, 4)
        Me.LabelSlot00.Name = "lbl00"
        Me.LabelSlot00.Size = New System.Drawing.Size(76, 16)
        Me.LabelSlot00.TabIndex = 15
        Me.LabelSlot00.Text = "1"
        Me.LabelSlot00.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'DropSlot02
        '
        Me.DropSlot02.AllowDrop = True
        Me.DropSlot02.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.DropSlot02.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DropSlot02.ColNumber = 2
        Me.DropSlot02.LinNumber = 0
        Me.DropSlot02.Location = New System.Drawing.Point(172, 20)
        Me.DropSlot02.Name = "drp02"
        Me.DropSlot02.ReadOnly = True
        RpItem9.Abbreviation = ""
        RpItem9.ColNumber = 0
        RpItem9.Family = RenbeTix.Support.cEnum.RpItemFamily.Deduction
        RpItem9.Id = 0
        RpItem9.IdItem = 0
        RpItem9.Index = 0
        RpItem9.LinNumber = 0
        RpItem9.RpIdentifier = RenbeTix.Support.cEnum.RpIdentifier.Blank
        RpItem9.Status = RenbeTix.Support.cEnum.Status.Busy
        RpItem9.Title = ""
        Me.DropSlot02.RpItem = RpItem9
        Me.DropSlot02.Size = New System.Drawing.Size(80, 20)
        Me.DropSlot02.TabIndex = 14
        Me.DropSlot02.TabStop = False
        '
        'DropSlot01
        '
        Me.DropSlot01.AllowDrop = True
        Me.DropSlot01.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.DropSlot01.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DropSlot01.ColNumber = 1
        Me.DropSlot01.LinNumber = 0
        Me.DropSlot01.Location = New System.Drawing.Point(88, 20)
        Me.DropSlot01.Name = "drp01"
        Me.DropSlot01.ReadOnly = True
        RpItem10.Abbreviation = ""
        RpItem10.ColNumber = 0
        RpItem10.Family = RenbeTix.Support.cEnum.RpItemFamily.Deduction
        RpItem10.Id = 0
        RpItem10.IdItem = 0
        RpItem10.Index = 0
        RpItem10.LinNumber = 0
        RpItem10.RpIdentifier = RenbeTix.Support.cEnum.RpIdentifier.Blank
        RpItem10.Status = RenbeTix.Support.cEnum.Status.Busy
        RpItem10.Title = ""
        Me.DropSlot01.RpItem = RpItem10
        Me.DropSlot01.Size = New System.Drawing.Size(80, 20)
        Me.DropSlot01.TabIndex = 13
        Me.DropSlot01.TabStop = False
        '
        'DropSlot00
        '
        Me.DropSlot00.AllowDrop = True
        Me.DropSlot00.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.DropSlot00.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DropSlot00.ColNumber = 0
        Me.DropSlot00.LinNumber = 0
        Me.DropSlot00.Location = New System.Drawing.Point(4, 20)
        Me.DropSlot00.Name = "drp00"
        Me.DropSlot00.ReadOnly = True
        RpItem11.Abbreviation = ""
        RpItem11.ColNumber = 0
        RpItem11.Family = RenbeTix.Support.cEnum.RpItemFamily.Deduction
        RpItem11.Id = 0
        RpItem11.IdItem = 0
        RpItem11.Index = 0
        RpItem11.LinNumber = 0
        RpItem11.RpIdentifier = RenbeTix.Support.cEnum.RpIdentifier.Blank
        RpItem11.Status = RenbeTix.Support.cEnum.Status.Busy
        RpItem11.Title = ""
        Me.DropSlot00.RpItem = RpItem11
        Me.DropSlot00.Size = New System.Drawing.Size(80, 20)
        Me.DropSlot00.TabIndex = 12
        Me.DropSlot00.TabStop = False
        '
        'LabelSlot11
        '
        Me.LabelSlot11.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.LabelSlot11.Location = New System.Drawing.Point(932, 4)
        Me.LabelSlot11.Name = "lbl11"
        Me.LabelSlot11.Size = New System.Drawing.Size(76, 16)
        Me.LabelSlot11.TabIndex = 83
        Me.LabelSlot11.Text = "12"
        Me.LabelSlot11.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'DropSlot11
        '
        Me.DropSlot11.AllowDrop = True
        Me.DropSlot11.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.DropSlot11.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DropSlot11.ColNumber = 11
        Me.DropSlot11.LinNumber = 0
        Me.DropSlot11.Location = New System.Drawing.Point(928, 20)
        Me.DropSlot11.Name = "drp11"
        Me.DropSlot11.ReadOnly = True
        RpItem12.Abbreviation = ""
        RpItem12.ColNumber = 0
        RpItem12.Family = RenbeTix.Support.cEnum.RpItemFamily.Deduction
        RpItem12.Id = 0
        RpItem12.IdItem = 0
        RpItem12.Index = 0
        RpItem12.LinNumber = 0
        RpItem12.RpIdentifier = RenbeTix.Support.cEnum.RpIdentifier.Blank
        RpItem12.Status = RenbeTix.Support.cEnum.Status.Busy
        RpItem12.Title = ""
        Me.DropSlot11.RpItem = RpItem12
        Me.DropSlot11.Size = New System.Drawing.Size(80, 20)
        Me.DropSlot11.TabIndex = 82
        Me.DropSlot11.TabStop = False
        '
        'DropSlot12
        '
        Me.DropSlot12.AllowDrop = True
        Me.DropSlot12.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.DropSlot12.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DropSlot12.ColNumber = 12
        Me.DropSlot12.LinNumber = 0
        Me.DropSlot12.Location = New System.Drawing.Point(1012, 20)
        Me.DropSlot12.Name = "drp12"
        Me.DropSlot12.ReadOnly = True
        RpItem13.Abbreviation = ""
        RpItem13.ColNumber = 0
        RpItem13.Family = RenbeTix.Support.cEnum.RpItemFamily.Deduction
        RpItem13.Id = 0
        RpItem13.IdItem = 0
        RpItem13.Index = 0
        RpItem13.LinNumber = 0
        RpItem13.RpIdentifier = RenbeTix.Support.cEnum.RpIdentifier.Blank
        RpItem13.Status = RenbeTix.Support.cEnum.Status.Busy
        RpItem13.Title = ""
        Me.DropSlot12.RpItem = RpItem13
        Me.DropSlot12.Size = New System.Drawing.Size(80, 20)
        Me.DropSlot12.TabIndex = 82
        Me.DropSlot12.TabStop = False
        '
        'LabelSlot12
        '
        Me.LabelSlot12.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.LabelSlot12.Location = New System.Drawing.Point(1016, 4)
        Me.LabelSlot12.Name = "lbl12"
        Me.LabelSlot12.Size = New System.Drawing.Size(76, 16)
        Me.LabelSlot12.TabIndex = 83
        Me.LabelSlot12.Text = "13"
        Me.LabelSlot12.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabelSlot13
        '
        Me.LabelSlot13.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.LabelSlot13.Location = New System.Drawing.Point(1100, 4)
        Me.LabelSlot13.Name = "lbl13"
        Me.LabelSlot13.Size = New System.Drawing.Size(76, 16)
        Me.LabelSlot13.TabIndex = 83
        Me.LabelSlot13.Text = "14"
        Me.LabelSlot13.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'DropSlot13
        '
        Me.DropSlot13.AllowDrop = True
        Me.DropSlot13.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.DropSlot13.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DropSlot13.ColNumber = 13
        Me.DropSlot13.LinNumber = 0
        Me.DropSlot13.Location = New System.Drawing.Point(1096, 20)
        Me.DropSlot13.Name = "drp13"
        Me.DropSlot13.ReadOnly = True
        RpItem14.Abbreviation = ""
        RpItem14.ColNumber = 0
        RpItem14.Family = RenbeTix.Support.cEnum.RpItemFamily.Deduction
        RpItem14.Id = 0
        RpItem14.IdItem = 0
        RpItem14.Index = 0
        RpItem14.LinNumber = 0
        RpItem14.RpIdentifier = RenbeTix.Support.cEnum.RpIdentifier.Blank
        RpItem14.Status = RenbeTix.Support.cEnum.Status.Busy
        RpItem14.Title = ""
        Me.DropSlot13.RpItem = RpItem14
        Me.DropSlot13.Size = New System.Drawing.Size(80, 20)
        Me.DropSlot13.TabIndex = 82
        Me.DropSlot13.TabStop = False
        '
        'LabelSlot14
        '
        Me.LabelSlot14.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.LabelSlot14.Location = New System.Drawing.Point(1184, 4)
        Me.LabelSlot14.Name = "lbl14"
        Me.LabelSlot14.Size = New System.Drawing.Size(76, 16)
        Me.LabelSlot14.TabIndex = 83
        Me.LabelSlot14.Text = "15"
        Me.LabelSlot14.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'DropSlot14
        '
        Me.DropSlot14.AllowDrop = True
        Me.DropSlot14.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.DropSlot14.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DropSlot14.ColNumber = 14
        Me.DropSlot14.LinNumber = 0
        Me.DropSlot14.Location = New System.Drawing.Point(1180, 20)
        Me.DropSlot14.Name = "drp14"
        Me.DropSlot14.ReadOnly = True
        RpItem15.Abbreviation = ""
        RpItem15.ColNumber = 0
        RpItem15.Family = RenbeTix.Support.cEnum.RpItemFamily.Deduction
        RpItem15.Id = 0
        RpItem15.IdItem = 0
        RpItem15.Index = 0
        RpItem15.LinNumber = 0
        RpItem15.RpIdentifier = RenbeTix.Support.cEnum.RpIdentifier.Blank
        RpItem15.Status = RenbeTix.Support.cEnum.Status.Busy
        RpItem15.Title = ""
        Me.DropSlot14.RpItem = RpItem15
        Me.DropSlot14.Size = New System.Drawing.Size(80, 20)
        Me.DropSlot14.TabIndex = 82
        Me.DropSlot14.TabStop = False
        '
        'DropSlot15
        '
        Me.DropSlot15.AllowDrop = True
        Me.DropSlot15.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.DropSlot15.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DropSlot15.ColNumber = 15
        Me.DropSlot15.LinNumber = 0
        Me.DropSlot15.Location = New System.Drawing.Point(1264, 20)
        Me.DropSlot15.Name = "drp15"
        Me.DropSlot15.ReadOnly = True
        RpItem16.Abbreviation = ""
        RpItem16.ColNumber = 0
        RpItem16.Family = RenbeTix.Support.cEnum.RpItemFamily.Deduction
        RpItem16.Id = 0
        RpItem16.IdItem = 0
        RpItem16.Index = 0
        RpItem16.LinNumber = 0
        RpItem16.RpIdentifier = RenbeTix.Support.cEnum.RpIdentifier.Blank
        RpItem16.Status = RenbeTix.Support.cEnum.Status.Busy
        RpItem16.Title = ""
        Me.DropSlot15.RpItem = RpItem16
        Me.DropSlot15.Size = New System.Drawing.Size(80, 20)
        Me.DropSlot15.TabIndex = 82
        Me.DropSlot15.TabStop = False
        '
        'LabelSlot15
        '
        Me.LabelSlot15.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.LabelSlot15.Location = New System.Drawing.Point(1268, 4)
        Me.LabelSlot15.Name = "lbl15"
        Me.LabelSlot15.Size = New System.Drawing.Size(76, 16)
        Me.LabelSlot15.TabIndex = 83
        Me.LabelSlot15.Text = "16"
        Me.LabelSlot15.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'DropBox16
        '
        Me.DropBox16.AllowDrop = True
        Me.DropBox16.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.DropBox16.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DropBox16.ColNumber = 16
        Me.DropBox16.LinNumber = 0
        Me.DropBox16.Location = New System.Drawing.Point(1348, 20)
        Me.DropBox16.Name = "drp16"
        Me.DropBox16.ReadOnly = True
        RpItem17.Abbreviation = ""
        RpItem17.ColNumber = 0
        RpItem17.Family = RenbeTix.Support.cEnum.RpItemFamily.Deduction
        RpItem17.Id = 0
        RpItem17.IdItem = 0
        RpItem17.Index = 0
        RpItem17.LinNumber = 0
        RpItem17.RpIdentifier = RenbeTix.Support.cEnum.RpIdentifier.Blank
        RpItem17.Status = RenbeTix.Support.cEnum.Status.Busy
        RpItem17.Title = ""
        Me.DropBox16.RpItem = RpItem17
        Me.DropBox16.Size = New System.Drawing.Size(80, 20)
        Me.DropBox16.TabIndex = 82
        Me.DropBox16.TabStop = False
        '
        'Label16
        '
        Me.Label16.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label16.Location = New System.Drawing.Point(1352, 4)
        Me.Label16.Name = "lbl16"
        Me.Label16.Size = New System.Drawing.Size(76, 16)
        Me.Label16.TabIndex = 83
        Me.Label16.Text = "17"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'DropBox17
        '
        Me.DropBox17.AllowDrop = True
        Me.DropBox17.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.DropBox17.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DropBox17.ColNumber = 17
        Me.DropBox17.LinNumber = 0
        Me.DropBox17.Location = New System.Drawing.Point(1432, 20)
        Me.DropBox17.Name = "drp17"
        Me.DropBox17.ReadOnly = True
        RpItem18.Abbreviation = ""
        RpItem18.ColNumber = 0
        RpItem18.Family = RenbeTix.Support.cEnum.RpItemFamily.Deduction
        RpItem18.Id = 0
        RpItem18.IdItem = 0
        RpItem18.Index = 0
        RpItem18.LinNumber = 0
        RpItem18.RpIdentifier = RenbeTix.Support.cEnum.RpIdentifier.Blank
        RpItem18.Status = RenbeTix.Support.cEnum.Status.Busy
        RpItem18.Title = ""
        Me.DropBox17.RpItem = RpItem18
        Me.DropBox17.Size = New System.Drawing.Size(80, 20)
        Me.DropBox17.TabIndex = 82
        Me.DropBox17.TabStop = False
        '
        'Label17
        '
        Me.Label17.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label17.Location = New System.Drawing.Point(1436, 4)
        Me.Label17.Name = "lbl17"
        Me.Label17.Size = New System.Drawing.Size(76, 16)
        Me.Label17.TabIndex = 83
        Me.Label17.Text = "18"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label18
        '
        Me.Label18.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label18.Location = New System.Drawing.Point(1520, 4)
        Me.Label18.Name = "lbl18"
        Me.Label18.Size = New System.Drawing.Size(76, 16)
        Me.Label18.TabIndex = 83
        Me.Label18.Text = "19"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'DropBox18
        '
        Me.DropBox18.AllowDrop = True
        Me.DropBox18.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.DropBox18.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DropBox18.ColNumber = 18
        Me.DropBox18.LinNumber = 0
        Me.DropBox18.Location = New System.Drawing.Point(1516, 20)
        Me.DropBox18.Name = "drp18"
        Me.DropBox18.ReadOnly = True
        RpItem19.Abbreviation = ""
        RpItem19.ColNumber = 0
        RpItem19.Family = RenbeTix.Support.cEnum.RpItemFamily.Deduction
        RpItem19.Id = 0
        RpItem19.IdItem = 0
        RpItem19.Index = 0
        RpItem19.LinNumber = 0
        RpItem19.RpIdentifier = RenbeTix.Support.cEnum.RpIdentifier.Blank
        RpItem19.Status = RenbeTix.Support.cEnum.Status.Busy
        RpItem19.Title = ""
        Me.DropBox18.RpItem = RpItem19
        Me.DropBox18.Size = New System.Drawing.Size(80, 20)
        Me.DropBox18.TabIndex = 82
        Me.DropBox18.TabStop = False
        '
        'Label19
        '
        Me.Label19.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label19.Location = New System.Drawing.Point(1604, 4)
        Me.Label19.Name = "lbl19"
        Me.Label19.Size = New System.Drawing.Size(76, 16)
        Me.Label19.TabIndex = 83
        Me.Label19.Text = "20"
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'DropBox19
        '
        Me.DropBox19.AllowDrop = True
        Me.DropBox19.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.DropBox19.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DropBox19.ColNumber = 19
        Me.DropBox19.LinNumber = 0
        Me.DropBox19.Location = New System.Drawing.Point(1600, 20)
        Me.DropBox19.Name = "drp19"
        Me.DropBox19.ReadOnly = True
        RpItem20.Abbreviation = ""
        RpItem20.ColNumber = 0
        RpItem20.Family = RenbeTix.Support.cEnum.RpItemFamily.Deduction
        RpItem20.Id = 0
        RpItem20.IdItem = 0
        RpItem20.Index = 0
        RpItem20.LinNumber = 0
        RpItem20.RpIdentifier = RenbeTix.Support.cEnum.RpIdentifier.Blank
        RpItem20.Status = RenbeTix.Support.cEnum.Status.Busy
        RpItem20.Title = ""
        Me.DropBox19.RpItem = RpItem20
        Me.DropBox19.Size = New System.Drawing.Size(80, 20)
        Me.DropBox19.TabIndex = 82
        Me.DropBox19.TabStop = False
        '
        'DropBox20
        '
        Me.DropBox20.AllowDrop = True
        Me.DropBox20.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.DropBox20.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DropBox20.ColNumber = 20
        Me.DropBox20.LinNumber = 0
        Me.DropBox20.Location = New System.Drawing.Point(1684, 20)
        Me.DropBox20.Name = "drp20"
        Me.DropBox20.ReadOnly = True
        RpItem21.Abbreviation = ""
        RpItem21.ColNumber = 0
        RpItem21.Family = RenbeTix.Support.cEnum.RpItemFamily.Deduction
        RpItem21.Id = 0
        RpItem21.IdItem = 0
        RpItem21.Index = 0
        RpItem21.LinNumber = 0
        RpItem21.RpIdentifier = RenbeTix.Support.cEnum.RpIdentifier.Blank
        RpItem21.Status = RenbeTix.Support.cEnum.Status.Busy
        RpItem21.Title = ""
        Me.DropBox20.RpItem = RpItem21
        Me.DropBox20.Size = New System.Drawing.Size(80, 20)
        Me.DropBox20.TabIndex = 82
        Me.DropBox20.TabStop = False
        '
        'Label20
        '
        Me.Label20.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label20.Location = New System.Drawing.Point(1688, 4)
        Me.Label20.Name = "lbl20"
        Me.Label20.Size = New System.Drawing.Size(76, 16)
        Me.Label20.TabIndex = 83
        Me.Label20.Text = "21"
        Me.Label20.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label21
        '
        Me.Label21.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label21.Location = New System.Drawing.Point(1772, 4)
        Me.Label21.Name = "lbl21"
        Me.Label21.Size = New System.Drawing.Size(76, 16)
        Me.Label21.TabIndex = 83
        Me.Label21.Text = "22"
        Me.Label21.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'DropBox21
        '
        Me.DropBox21.AllowDrop = True
        Me.DropBox21.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.DropBox21.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DropBox21.ColNumber = 21
        Me.DropBox21.LinNumber = 0
        Me.DropBox21.Location = New System.Drawing.Point(1768, 20)
        Me.DropBox21.Name = "drp21"
        Me.DropBox21.ReadOnly = True
        RpItem22.Abbreviation = ""
        RpItem22.ColNumber = 0
        RpItem22.Family = RenbeTix.Support.cEnum.RpItemFamily.Deduction
        RpItem22.Id = 0
        RpItem22.IdItem = 0
        RpItem22.Index = 0
        RpItem22.LinNumber = 0
        RpItem22.RpIdentifier = RenbeTix.Support.cEnum.RpIdentifier.Blank
        RpItem22.Status = RenbeTix.Support.cEnum.Status.Busy
        RpItem22.Title = ""
        Me.DropBox21.RpItem = RpItem22
        Me.DropBox21.Size = New System.Drawing.Size(80, 20)
        Me.DropBox21.TabIndex = 82
        Me.DropBox21.TabStop = False
        '
        'Label22
        '
        Me.Label22.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label22.Location = New System.Drawing.Point(1856, 4)
        Me.Label22.Name = "lbl22"
        Me.Label22.Size = New System.Drawing.Size(76, 16)
        Me.Label22.TabIndex = 83
        Me.Label22.Text = "23"
        Me.Label22.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'DropBox22
        '
        Me.DropBox22.AllowDrop = True
        Me.DropBox22.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.DropBox22.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DropBox22.ColNumber = 22
        Me.DropBox22.LinNumber = 0
        Me.DropBox22.Location = New System.Drawing.Point(1852, 20)
        Me.DropBox22.Name = "drp22"
        Me.DropBox22.ReadOnly = True
        RpItem23.Abbreviation = ""
        RpItem23.ColNumber = 0
        RpItem23.Family = RenbeTix.Support.cEnum.RpItemFamily.Deduction
        RpItem23.Id = 0
        RpItem23.IdItem = 0
        RpItem23.Index = 0
        RpItem23.LinNumber = 0
        RpItem23.RpIdentifier = RenbeTix.Support.cEnum.RpIdentifier.Blank
        RpItem23.Status = RenbeTix.Support.cEnum.Status.Busy
        RpItem23.Title = ""
        Me.DropBox22.RpItem = RpItem23
        Me.DropBox22.Size = New System.Drawing.Size(80, 20)
        Me.DropBox22.TabIndex = 82
        Me.DropBox22.TabStop = False
        '
        'Label23
        '
        Me.Label23.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label23.Location = New System.Drawing.Point(1940, 4)
        Me.Label23.Name = "lbl23"
        Me.Label23.Size = New System.Drawing.Size(76, 16)
        Me.Label23.TabIndex = 83
        Me.Label23.Text = "24"
        Me.Label23.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'DropBox23
        '
        Me.DropBox23.AllowDrop = True
        Me.DropBox23.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.DropBox23.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DropBox23.ColNumber = 23
        Me.DropBox23.LinNumber = 0
        Me.DropBox23.Location = New System.Drawing.Point(1936, 20)
        Me.DropBox23.Name = "drp23"
        Me.DropBox23.ReadOnly = True
        RpItem24.Abbreviation = ""
        RpItem24.ColNumber = 0
        RpItem24.Family = RenbeTix.Support.cEnum.RpItemFamily.Deduction
        RpItem24.Id = 0
        RpItem24.IdItem = 0
        RpItem24.Index = 0
        RpItem24.LinNumber = 0
        RpItem24.RpIdentifier = RenbeTix.Support.cEnum.RpIdentifier.Blank
        RpItem24.Status = RenbeTix.Support.cEnum.Status.Busy
        RpItem24.Title = ""
        Me.DropBox23.RpItem = RpItem24
        Me.DropBox23.Size = New System.Drawing.Size(80, 20)
        Me.DropBox23.TabIndex = 82
        Me.DropBox23.TabStop = False
        '
        'Label24
        '
        Me.Label24.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label24.Location = New System.Drawing.Point(2024, 4)
        Me.Label24.Name = "lbl24"
        Me.Label24.Size = New System.Drawing.Size(76, 16)
        Me.Label24.TabIndex = 83
        Me.Label24.Text = "25"
        Me.Label24.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'DropBox24
        '
        Me.DropBox24.AllowDrop = True
        Me.DropBox24.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.DropBox24.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DropBox24.ColNumber = 24
        Me.DropBox24.LinNumber = 0
        Me.DropBox24.Location = New System.Drawing.Point(2020, 20)
        Me.DropBox24.Name = "drp24"
        Me.DropBox24.ReadOnly = True
        RpItem25.Abbreviation = ""
        RpItem25.ColNumber = 0
        RpItem25.Family = RenbeTix.Support.cEnum.RpItemFamily.Deduction
        RpItem25.Id = 0
        RpItem25.IdItem = 0
        RpItem25.Index = 0
        RpItem25.LinNumber = 0
        RpItem25.RpIdentifier = RenbeTix.Support.cEnum.RpIdentifier.Blank
        RpItem25.Status = RenbeTix.Support.cEnum.Status.Busy
        RpItem25.Title = ""
        Me.DropBox24.RpItem = RpItem25
        Me.DropBox24.Size = New System.Drawing.Size(80, 20)
        Me.DropBox24.TabIndex = 82
        Me.DropBox24.TabStop = False
        '
        'Label25
        '
        Me.Label25.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label25.Location = New System.Drawing.Point(2108, 4)
        Me.Label25.Name = "lbl25"
        Me.Label25.Size = New System.Drawing.Size(76, 16)
        Me.Label25.TabIndex = 83
        Me.Label25.Text = "26"
        Me.Label25.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'DropBox25
        '
        Me.DropBox25.AllowDrop = True
        Me.DropBox25.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.DropBox25.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DropBox25.ColNumber = 25
        Me.DropBox25.LinNumber = 0
        Me.DropBox25.Location = New System.Drawing.Point(2104, 20)
        Me.DropBox25.Name = "drp25"
        Me.DropBox25.ReadOnly = True
        RpItem26.Abbreviation = ""
        RpItem26.ColNumber = 0
        RpItem26.Family = RenbeTix.Support.cEnum.RpItemFamily.Deduction
        RpItem26.Id = 0
        RpItem26.IdItem = 0
        RpItem26.Index = 0
        RpItem26.LinNumber = 0
        RpItem26.RpIdentifier = RenbeTix.Support.cEnum.RpIdentifier.Blank
        RpItem26.Status = RenbeTix.Support.cEnum.Status.Busy
        RpItem26.Title = ""
        Me.DropBox25.RpItem = RpItem26
        Me.DropBox25.Size = New System.Drawing.Size(80, 20)
        Me.DropBox25.TabIndex = 82
        Me.DropBox25.TabStop = False
        '
        'Label26
        '
        Me.Label26.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label26.Location = New System.Drawing.Point(2192, 4)
        Me.Label26.Name = "lbl26"
        Me.Label26.Size = New System.Drawing.Size(76, 16)
        Me.Label26.TabIndex = 83
        Me.Label26.Text = "27"
        Me.Label26.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'DropBox26
        '
        Me.DropBox26.AllowDrop = True
        Me.DropBox26.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.DropBox26.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DropBox26.ColNumber = 26
        Me.DropBox26.LinNumber = 0
        Me.DropBox26.Location = New System.Drawing.Point(2188, 20)
        Me.DropBox26.Name = "drp26"
        Me.DropBox26.ReadOnly = True
        RpItem27.Abbreviation = ""
        RpItem27.ColNumber = 0
        RpItem27.Family = RenbeTix.Support.cEnum.RpItemFamily.Deduction
        RpItem27.Id = 0
        RpItem27.IdItem = 0
        RpItem27.Index = 0
        RpItem27.LinNumber = 0
        RpItem27.RpIdentifier = RenbeTix.Support.cEnum.RpIdentifier.Blank
        RpItem27.Status = RenbeTix.Support.cEnum.Status.Busy
        RpItem27.Title = ""
        Me.DropBox26.RpItem = RpItem27
        Me.DropBox26.Size = New System.Drawing.Size(80, 20)
        Me.DropBox26.TabIndex = 82
        Me.DropBox26.TabStop = False
        '
        'Label27
        '
        Me.Label27.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label27.Location = New System.Drawing.Point(2276, 4)
        Me.Label27.Name = "lbl27"
        Me.Label27.Size = New System.Drawing.Size(76, 16)
        Me.Label27.TabIndex = 83
        Me.Label27.Text = "28"
        Me.Label27.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'DropBox27
        '
        Me.DropBox27.AllowDrop = True
        Me.DropBox27.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.DropBox27.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DropBox27.ColNumber = 27
        Me.DropBox27.LinNumber = 0
        Me.DropBox27.Location = New System.Drawing.Point(2272, 20)
        Me.DropBox27.Name = "drp27"
        Me.DropBox27.ReadOnly = True
        RpItem28.Abbreviation = ""
        RpItem28.ColNumber = 0
        RpItem28.Family = RenbeTix.Support.cEnum.RpItemFamily.Deduction
        RpItem28.Id = 0
        RpItem28.IdItem = 0
        RpItem28.Index = 0
        RpItem28.LinNumber = 0
        RpItem28.RpIdentifier = RenbeTix.Support.cEnum.RpIdentifier.Blank
        RpItem28.Status = RenbeTix.Support.cEnum.Status.Busy
        RpItem28.Title = ""
        Me.DropBox27.RpItem = RpItem28
        Me.DropBox27.Size = New System.Drawing.Size(80, 20)
        Me.DropBox27.TabIndex = 82
        Me.DropBox27.TabStop = False
        '
        'Label28
        '
        Me.Label28.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label28.Location = New System.Drawing.Point(2360, 4)
        Me.Label28.Name = "lbl28"
        Me.Label28.Size = New System.Drawing.Size(76, 16)
        Me.Label28.TabIndex = 83
        Me.Label28.Text = "29"
        Me.Label28.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'DropBox28
        '
        Me.DropBox28.AllowDrop = True
        Me.DropBox28.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.DropBox28.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DropBox28.ColNumber = 28
        Me.DropBox28.LinNumber = 0
        Me.DropBox28.Location = New System.Drawing.Point(2356, 20)
        Me.DropBox28.Name = "drp28"
        Me.DropBox28.ReadOnly = True
        RpItem29.Abbreviation = ""
        RpItem29.ColNumber = 0
        RpItem29.Family = RenbeTix.Support.cEnum.RpItemFamily.Deduction
        RpItem29.Id = 0
        RpItem29.IdItem = 0
        RpItem29.Index = 0
        RpItem29.LinNumber = 0
        RpItem29.RpIdentifier = RenbeTix.Support.cEnum.RpIdentifier.Blank
        RpItem29.Status = RenbeTix.Support.cEnum.Status.Busy
        RpItem29.Title = ""
        Me.DropBox28.RpItem = RpItem29
        Me.DropBox28.Size = New System.Drawing.Size(80, 20)
        Me.DropBox28.TabIndex = 82
        Me.DropBox28.TabStop = False
        '
        'Label29
        '
        Me.Label29.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label29.Location = New System.Drawing.Point(2444, 4)
        Me.Label29.Name = "lbl29"
        Me.Label29.Size = New System.Drawing.Size(76, 16)
        Me.Label29.TabIndex = 83
        Me.Label29.Text = "30"
        Me.Label29.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'DropBox29
        '
        Me.DropBox29.AllowDrop = True
        Me.DropBox29.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.DropBox29.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DropBox29.ColNumber = 29
        Me.DropBox29.LinNumber = 0
        Me.DropBox29.Location = New System.Drawing.Point(2440, 20)
        Me.DropBox29.Name = "drp29"
        Me.DropBox29.ReadOnly = True
        RpItem30.Abbreviation = ""
        RpItem30.ColNumber = 0
        RpItem30.Family = RenbeTix.Support.cEnum.RpItemFamily.Deduction
        RpItem30.Id = 0
        RpItem30.IdItem = 0
        RpItem30.Index = 0
        RpItem30.LinNumber = 0
        RpItem30.RpIdentifier = RenbeTix.Support.cEnum.RpIdentifier.Blank
        RpItem30.Status = RenbeTix.Support.cEnum.Status.Busy
        RpItem30.Title = ""
        Me.DropBox29.RpItem = RpItem30
        Me.DropBox29.Size = New System.Drawing.Size(80, 20)
        Me.DropBox29.TabIndex = 82
        Me.DropBox29.TabStop = False
        '
        'Label30
        '
        Me.Label30.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label30.Location = New System.Drawing.Point(2528, 4)
        Me.Label30.Name = "lbl30"
        Me.Label30.Size = New System.Drawing.Size(76, 16)
        Me.Label30.TabIndex = 83
        Me.Label30.Text = "31"
        Me.Label30.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'DropBox30
        '
        Me.DropBox30.AllowDrop = True
        Me.DropBox30.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.DropBox30.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DropBox30.ColNumber = 30
        Me.DropBox30.LinNumber = 0
        Me.DropBox30.Location = New System.Drawing.Point(2524, 20)
        Me.DropBox30.Name = "drp30"
        Me.DropBox30.ReadOnly = True
        RpItem31.Abbreviation = ""
        RpItem31.ColNumber = 0
        RpItem31.Family = RenbeTix.Support.cEnum.RpItemFamily.Deduction
        RpItem31.Id = 0
        RpItem31.IdItem = 0
        RpItem31.Index = 0
        RpItem31.LinNumber = 0
        RpItem31.RpIdentifier = RenbeTix.Support.cEnum.RpIdentifier.Blank
        RpItem31.Status = RenbeTix.Support.cEnum.Status.Busy
        RpItem31.Title = ""
        Me.DropBox30.RpItem = RpItem31
        Me.DropBox30.Size = New System.Drawing.Size(80, 20)
        Me.DropBox30.TabIndex = 82
        Me.DropBox30.TabStop = False
        '
        'DropBox31
        '
        Me.DropBox31.AllowDrop = True
        Me.DropBox31.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.DropBox31.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DropBox31.ColNumber = 31
        Me.DropBox31.LinNumber = 0
        Me.DropBox31.Location = New System.Drawing.Point(2608, 20)
        Me.DropBox31.Name = "drp31"
        Me.DropBox31.ReadOnly = True
        RpItem32.Abbreviation = ""
        RpItem32.ColNumber = 0
        RpItem32.Family = RenbeTix.Support.cEnum.RpItemFamily.Deduction
        RpItem32.Id = 0
        RpItem32.IdItem = 0
        RpItem32.Index = 0
        RpItem32.LinNumber = 0
        RpItem32.RpIdentifier = RenbeTix.Support.cEnum.RpIdentifier.Blank
        RpItem32.Status = RenbeTix.Support.cEnum.Status.Busy
        RpItem32.Title = ""
        Me.DropBox31.RpItem = RpItem32
        Me.DropBox31.Size = New System.Drawing.Size(80, 20)
        Me.DropBox31.TabIndex = 82
        Me.DropBox31.TabStop = False
        '
        'Label31
        '
        Me.Label31.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label31.Location = New System.Drawing.Point(2612, 4)
        Me.Label31.Name = "lbl31"
        Me.Label31.Size = New System.Drawing.Size(76, 16)
        Me.Label31.TabIndex = 83
        Me.Label31.Text = "32"
        Me.Label31.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label32
        '
        Me.Label32.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label32.Location = New System.Drawing.Point(2696, 4)
        Me.Label32.Name = "lbl32"
        Me.Label32.Size = New System.Drawing.Size(76, 16)
        Me.Label32.TabIndex = 83
        Me.Label32.Text = "33"
        Me.Label32.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'DropBox32
        '
        Me.DropBox32.AllowDrop = True
        Me.DropBox32.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.DropBox32.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DropBox32.ColNumber = 32
        Me.DropBox32.LinNumber = 0
        Me.DropBox32.Location = New System.Drawing.Point(2692, 20)
        Me.DropBox32.Name = "drp32"
        Me.DropBox32.ReadOnly = True
        RpItem33.Abbreviation = ""
        RpItem33.ColNumber = 0
        RpItem33.Family = RenbeTix.Support.cEnum.RpItemFamily.Deduction
        RpItem33.Id = 0
        RpItem33.IdItem = 0
        RpItem33.Index = 0
        RpItem33.LinNumber = 0
        RpItem33.RpIdentifier = RenbeTix.Support.cEnum.RpIdentifier.Blank
        RpItem33.Status = RenbeTix.Support.cEnum.Status.Busy
        RpItem33.Title = ""
        Me.DropBox32.RpItem = RpItem33
        Me.DropBox32.Size = New System.Drawing.Size(80, 20)
        Me.DropBox32.TabIndex = 82
        Me.DropBox32.TabStop = False
        '
        'DropBox33
        '
        Me.DropBox33.AllowDrop = True
        Me.DropBox33.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.DropBox33.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DropBox33.ColNumber = 33
        Me.DropBox33.LinNumber = 0
        Me.DropBox33.Location = New System.Drawing.Point(2776, 20)
        Me.DropBox33.Name = "drp33"
        Me.DropBox33.ReadOnly = True
        RpItem34.Abbreviation = ""
        RpItem34.ColNumber = 0
        RpItem34.Family = RenbeTix.Support.cEnum.RpItemFamily.Deduction
        RpItem34.Id = 0
        RpItem34.IdItem = 0
        RpItem34.Index = 0
        RpItem34.LinNumber = 0
        RpItem34.RpIdentifier = RenbeTix.Support.cEnum.RpIdentifier.Blank
        RpItem34.Status = RenbeTix.Support.cEnum.Status.Busy
        RpItem34.Title = ""
        Me.DropBox33.RpItem = RpItem34
        Me.DropBox33.Size = New System.Drawing.Size(80, 20)
        Me.DropBox33.TabIndex = 82
        Me.DropBox33.TabStop = False
        '
        'Label33
        '
        Me.Label33.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label33.Location = New System.Drawing.Point(2780, 4)
        Me.Label33.Name = "lbl33"
        Me.Label33.Size = New System.Drawing.Size(76, 16)
        Me.Label33.TabIndex = 83
        Me.Label33.Text = "34"
        Me.Label33.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label34
        '
        Me.Label34.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label34.Location = New System.Drawing.Point(2864, 4)
        Me.Label34.Name = "lbl34"
        Me.Label34.Size = New System.Drawing.Size(76, 16)
        Me.Label34.TabIndex = 83
        Me.Label34.Text = "35"
        Me.Label34.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'DropBox34
        '
        Me.DropBox34.AllowDrop = True
        Me.DropBox34.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.DropBox34.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DropBox34.ColNumber = 34
        Me.DropBox34.LinNumber = 0
        Me.DropBox34.Location = New System.Drawing.Point(2860, 20)
        Me.DropBox34.Name = "drp34"
        Me.DropBox34.ReadOnly = True
        RpItem35.Abbreviation = ""
        RpItem35.ColNumber = 0
        RpItem35.Family = RenbeTix.Support.cEnum.RpItemFamily.Deduction
        RpItem35.Id = 0
        RpItem35.IdItem = 0
        RpItem35.Index = 0
        RpItem35.LinNumber = 0
        RpItem35.RpIdentifier = RenbeTix.Support.cEnum.RpIdentifier.Blank
        RpItem35.Status = RenbeTix.Support.cEnum.Status.Busy
        RpItem35.Title = ""
        Me.DropBox34.RpItem = RpItem35
        Me.DropBox34.Size = New System.Drawing.Size(80, 20)
        Me.DropBox34.TabIndex = 82
        Me.DropBox34.TabStop = False
        '
        'DropBox35
        '
        Me.DropBox35.AllowDrop = True
        Me.DropBox35.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.DropBox35.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DropBox35.ColNumber = 35
        Me.DropBox35.LinNumber = 0
        Me.DropBox35.Location = New System.Drawing.Point(2944, 20)
        Me.DropBox35.Name = "drp35"
        Me.DropBox35.ReadOnly = True
        RpItem36.Abbreviation = ""
        RpItem36.ColNumber = 0
        RpItem36.Family = RenbeTix.Support.cEnum.RpItemFamily.Deduction
        RpItem36.Id = 0
        RpItem36.IdItem = 0
        RpItem36.Index = 0
        RpItem36.LinNumber = 0
        RpItem36.RpIdentifier = RenbeTix.Support.cEnum.RpIdentifier.Blank
        RpItem36.Status = RenbeTix.Support.cEnum.Status.Busy
        RpItem36.Title = ""
        Me.DropBox35.RpItem = RpItem36
        Me.DropBox35.Size = New System.Drawing.Size(80, 20)
        Me.DropBox35.TabIndex = 82
        Me.DropBox35.TabStop = False
        '
        'Label35
        '
        Me.Label35.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label35.Location = New System.Drawing.Point(2948, 4)
        Me.Label35.Name = "lbl35"
        Me.Label35.Size = New System.Drawing.Size(76, 16)
        Me.Label35.TabIndex = 83
        Me.Label35.Text = "36"
        Me.Label35.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblHeading
        '
        Me.lblHeading.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblHeading.Location = New System.Drawing.Point(20, 108)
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
        Me.chkInactive.Text = "Inactive employees."
        '
        'chkActive
        '
        Me.chkActive.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkActive.Location = New System.Drawing.Point(16, 24)
        Me.chkActive.Name = "chkActive"
        Me.chkActive.Size = New System.Drawing.Size(140, 16)
        Me.chkActive.TabIndex = 0
        Me.chkActive.Text = "Active employees."
        '
        'txtButton
        '
        Me.txtButton.Location = New System.Drawing.Point(108, 44)
        Me.txtButton.MaxLength = 12
        Me.txtButton.Name = "txtButton"
        Me.txtButton.Size = New System.Drawing.Size(92, 20)
        Me.txtButton.TabIndex = 31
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
        'txtTitle
        '
        Me.txtTitle.Location = New System.Drawing.Point(108, 20)
        Me.txtTitle.MaxLength = 30
        Me.txtTitle.Name = "txtTitle"
        Me.txtTitle.Size = New System.Drawing.Size(188, 20)
        Me.txtTitle.TabIndex = 29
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
        Me.btnHelp.Location = New System.Drawing.Point(608, 440)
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
        Me.chkTerminated.Location = New System.Drawing.Point(551, 61)
        Me.chkTerminated.Name = "chkTerminated"
        Me.chkTerminated.Size = New System.Drawing.Size(157, 34)
        Me.chkTerminated.TabIndex = 55
        Me.chkTerminated.Text = "Include only employees" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "terminated in the current year."
        '
        'pnlSizeFixed
        '
        Me.pnlSizeFixed.Location = New System.Drawing.Point(23, 96)
        Me.pnlSizeFixed.Name = "pnlSizeFixed"
        Me.pnlSizeFixed.Size = New System.Drawing.Size(676, 4)
        Me.pnlSizeFixed.TabIndex = 56
        Me.pnlSizeFixed.Visible = False
        '
        'pnlSizeScroll
        '
        Me.pnlSizeScroll.Location = New System.Drawing.Point(68, 106)
        Me.pnlSizeScroll.Name = "pnlSizeScroll"
        Me.pnlSizeScroll.Size = New System.Drawing.Size(594, 4)
        Me.pnlSizeScroll.TabIndex = 57
        Me.pnlSizeScroll.Visible = False
        '
        'btnNewHire
        '
        Me.btnNewHire.Location = New System.Drawing.Point(437, 1)
        Me.btnNewHire.Name = "btnNewHire"
        Me.btnNewHire.Size = New System.Drawing.Size(158, 24)
        Me.btnNewHire.TabIndex = 58
        Me.btnNewHire.Text = "Identification Options..."
        Me.btnNewHire.UseVisualStyleBackColor = True
        Me.btnNewHire.Visible = False
        '
        'frmRxMN_Management_Setup
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(726, 480)
        Me.Controls.Add(Me.btnNewHire)
        Me.Controls.Add(Me.pnlSizeScroll)
        Me.Controls.Add(Me.pnlSizeFixed)
        Me.Controls.Add(Me.chkTerminated)
        Me.Controls.Add(Me.lblLv)
        Me.Controls.Add(Me.lstLv)
        Me.Controls.Add(Me.lblDed)
        Me.Controls.Add(Me.lstDed)
        Me.Controls.Add(Me.lblInc)
        Me.Controls.Add(Me.lstInc)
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
        Me.Controls.Add(Me.lblButton)
        Me.Controls.Add(Me.txtTitle)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.btnClear)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmRxMN_Management_Setup"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = " Management Report Setup"
        Me.pnlOut.ResumeLayout(False)
        Me.pnlIn.ResumeLayout(False)
        Me.pnlIn.PerformLayout()
        CType(Me.nudColumns, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpInclude.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
End Namespace
