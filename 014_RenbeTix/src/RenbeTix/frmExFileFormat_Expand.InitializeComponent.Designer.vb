Namespace RenbeTix
Partial Public Class frmExFileFormat_Expand

    ' InitializeComponent for the controls that frmExFileFormat_Expand.Designer.vb, .OptionControls.Designer.vb and
    ' .vb declare: 36 column slots (label above a drop box) in pnlIn, which scrolls inside pnlOut,
    ' the payroll and employee field lists and the file options. DropBox.ColNumber is the slot's
    ' column, which RefreshDropBoxes and OK match items by.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.ColumnLabel00 = New System.Windows.Forms.Label
        Me.DropTarget00 = New RenbeTix.Controls.DropBox
        Me.ColumnLabel01 = New System.Windows.Forms.Label
        Me.ColumnBox01 = New RenbeTix.Controls.DropBox
        Me.ColumnLabel02 = New System.Windows.Forms.Label
        Me.ColumnBox02 = New RenbeTix.Controls.DropBox
        Me.ColumnLabel03 = New System.Windows.Forms.Label
        Me.ColumnBox03 = New RenbeTix.Controls.DropBox
        Me.ColumnLabel04 = New System.Windows.Forms.Label
        Me.ColumnBox04 = New RenbeTix.Controls.DropBox
        Me.ColumnLabel05 = New System.Windows.Forms.Label
        Me.ColumnBox05 = New RenbeTix.Controls.DropBox
        Me.ColumnLabel06 = New System.Windows.Forms.Label
        Me.ColumnBox06 = New RenbeTix.Controls.DropBox
        Me.ColumnLabel07 = New System.Windows.Forms.Label
        Me.ColumnBox07 = New RenbeTix.Controls.DropBox
        Me.ColumnLabel08 = New System.Windows.Forms.Label
        Me.ColumnBox08 = New RenbeTix.Controls.DropBox
        Me.ColumnLabel09 = New System.Windows.Forms.Label
        Me.ColumnBox09 = New RenbeTix.Controls.DropBox
        Me.ColumnLabel10 = New System.Windows.Forms.Label
        Me.ColumnBox10 = New RenbeTix.Controls.DropBox
        Me.Caption11 = New System.Windows.Forms.Label
        Me.DropTarget11 = New RenbeTix.Controls.DropBox
        Me.Caption12 = New System.Windows.Forms.Label
        Me.DropTarget12 = New RenbeTix.Controls.DropBox
        Me.Caption13 = New System.Windows.Forms.Label
        Me.DropTarget13 = New RenbeTix.Controls.DropBox
        Me.Caption14 = New System.Windows.Forms.Label
        Me.DropTarget14 = New RenbeTix.Controls.DropBox
        Me.Caption15 = New System.Windows.Forms.Label
        Me.DropTarget15 = New RenbeTix.Controls.DropBox
        Me.Caption16 = New System.Windows.Forms.Label
        Me.DropTarget16 = New RenbeTix.Controls.DropBox
        Me.Caption17 = New System.Windows.Forms.Label
        Me.DropTarget17 = New RenbeTix.Controls.DropBox
        Me.Caption18 = New System.Windows.Forms.Label
        Me.DropTarget18 = New RenbeTix.Controls.DropBox
        Me.Caption19 = New System.Windows.Forms.Label
        Me.DropTarget19 = New RenbeTix.Controls.DropBox
        Me.Caption20 = New System.Windows.Forms.Label
        Me.DropTarget20 = New RenbeTix.Controls.DropBox
        Me.Caption21 = New System.Windows.Forms.Label
        Me.DropTarget21 = New RenbeTix.Controls.DropBox
        Me.Caption22 = New System.Windows.Forms.Label
        Me.DropTarget22 = New RenbeTix.Controls.DropBox
        Me.Caption23 = New System.Windows.Forms.Label
        Me.DropTarget23 = New RenbeTix.Controls.DropBox
        Me.Caption24 = New System.Windows.Forms.Label
        Me.DropTarget24 = New RenbeTix.Controls.DropBox
        Me.Caption25 = New System.Windows.Forms.Label
        Me.DropTarget25 = New RenbeTix.Controls.DropBox
        Me.Caption26 = New System.Windows.Forms.Label
        Me.DropTarget26 = New RenbeTix.Controls.DropBox
        Me.Caption27 = New System.Windows.Forms.Label
        Me.DropTarget27 = New RenbeTix.Controls.DropBox
        Me.Caption28 = New System.Windows.Forms.Label
        Me.DropTarget28 = New RenbeTix.Controls.DropBox
        Me.Caption29 = New System.Windows.Forms.Label
        Me.DropTarget29 = New RenbeTix.Controls.DropBox
        Me.Caption30 = New System.Windows.Forms.Label
        Me.DropTarget30 = New RenbeTix.Controls.DropBox
        Me.Caption31 = New System.Windows.Forms.Label
        Me.DropTarget31 = New RenbeTix.Controls.DropBox
        Me.lbl32 = New System.Windows.Forms.Label
        Me.drp32 = New RenbeTix.Controls.DropBox
        Me.lbl33 = New System.Windows.Forms.Label
        Me.drp33 = New RenbeTix.Controls.DropBox
        Me.lbl34 = New System.Windows.Forms.Label
        Me.drp34 = New RenbeTix.Controls.DropBox
        Me.lbl35 = New System.Windows.Forms.Label
        Me.drp35 = New RenbeTix.Controls.DropBox
        Me.lblHeading = New System.Windows.Forms.Label
        Me.btnLeft = New System.Windows.Forms.Button
        Me.rptLeft = New RenbeTix.Controls.RepeatButton
        Me.btnRight = New System.Windows.Forms.Button
        Me.rptRight = New RenbeTix.Controls.RepeatButton
        Me.pnlOut = New System.Windows.Forms.Panel
        Me.pnlIn = New System.Windows.Forms.Panel
        Me.lblFields = New System.Windows.Forms.Label
        Me.nudColumns = New System.Windows.Forms.NumericUpDown
        Me.lblPayroll = New System.Windows.Forms.Label
        Me.lstPayroll = New System.Windows.Forms.ListBox
        Me.lblEm = New System.Windows.Forms.Label
        Me.lstEm = New System.Windows.Forms.ListBox
        Me.lblExport = New System.Windows.Forms.Label
        Me.cboGroup = New System.Windows.Forms.ComboBox
        Me.lblGroup = New System.Windows.Forms.Label
        Me.lblDelimiter = New System.Windows.Forms.Label
        Me.cboDelimiter = New System.Windows.Forms.ComboBox
        Me.txtDelimiter = New System.Windows.Forms.TextBox
        Me.chkQuotes = New System.Windows.Forms.CheckBox
        Me.lblFullName = New System.Windows.Forms.Label
        Me.cboFullName = New System.Windows.Forms.ComboBox
        Me.lblPayDate = New System.Windows.Forms.Label
        Me.cboPayDate = New System.Windows.Forms.ComboBox
        Me.lblAdj = New System.Windows.Forms.Label
        Me.cboAdj = New System.Windows.Forms.ComboBox
        Me.lblNoJobs = New System.Windows.Forms.Label
        Me.cmbNoJobs = New System.Windows.Forms.ComboBox
        Me.txtNoJobs = New System.Windows.Forms.TextBox
        Me.btnFixed = New System.Windows.Forms.Button
        Me.lblFixed = New System.Windows.Forms.Label
        Me.btnOptions = New System.Windows.Forms.Button
        Me.btnClear = New System.Windows.Forms.Button
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnHelp = New System.Windows.Forms.Button
        Me.pnlOut.SuspendLayout()
        Me.pnlIn.SuspendLayout()
        CType(Me.nudColumns, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ColumnLabel00
        '
        Me.ColumnLabel00.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ColumnLabel00.Location = New System.Drawing.Point(4, 4)
        Me.ColumnLabel00.Name = "ColumnLabel00"
        Me.ColumnLabel00.Size = New System.Drawing.Size(80, 16)
        Me.ColumnLabel00.Text = "Column 1"
        Me.ColumnLabel00.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'DropTarget00
        '
        Me.DropTarget00.AllowDrop = True
        Me.DropTarget00.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.DropTarget00.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DropTarget00.ColNumber = 0
        Me.DropTarget00.LinNumber = 0
        Me.DropTarget00.Location = New System.Drawing.Point(4, 20)
        Me.DropTarget00.Name = "DropTarget00"
        Me.DropTarget00.ReadOnly = True
        Me.DropTarget00.Size = New System.Drawing.Size(80, 20)
        Me.DropTarget00.TabStop = False
        '
        'ColumnLabel01
        '
        Me.ColumnLabel01.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ColumnLabel01.Location = New System.Drawing.Point(88, 4)
        Me.ColumnLabel01.Name = "ColumnLabel01"
        Me.ColumnLabel01.Size = New System.Drawing.Size(80, 16)
        Me.ColumnLabel01.Text = "Column 2"
        Me.ColumnLabel01.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'ColumnBox01
        '
        Me.ColumnBox01.AllowDrop = True
        Me.ColumnBox01.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.ColumnBox01.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ColumnBox01.ColNumber = 1
        Me.ColumnBox01.LinNumber = 0
        Me.ColumnBox01.Location = New System.Drawing.Point(88, 20)
        Me.ColumnBox01.Name = "ColumnBox01"
        Me.ColumnBox01.ReadOnly = True
        Me.ColumnBox01.Size = New System.Drawing.Size(80, 20)
        Me.ColumnBox01.TabStop = False
        '
        'ColumnLabel02
        '
        Me.ColumnLabel02.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ColumnLabel02.Location = New System.Drawing.Point(172, 4)
        Me.ColumnLabel02.Name = "ColumnLabel02"
        Me.ColumnLabel02.Size = New System.Drawing.Size(80, 16)
        Me.ColumnLabel02.Text = "Column 3"
        Me.ColumnLabel02.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'ColumnBox02
        '
        Me.ColumnBox02.AllowDrop = True
        Me.ColumnBox02.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.ColumnBox02.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ColumnBox02.ColNumber = 2
        Me.ColumnBox02.LinNumber = 0
        Me.ColumnBox02.Location = New System.Drawing.Point(172, 20)
        Me.ColumnBox02.Name = "ColumnBox02"
        Me.ColumnBox02.ReadOnly = True
        Me.ColumnBox02.Size = New System.Drawing.Size(80, 20)
        Me.ColumnBox02.TabStop = False
        '
        'ColumnLabel03
        '
        Me.ColumnLabel03.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ColumnLabel03.Location = New System.Drawing.Point(256, 4)
        Me.ColumnLabel03.Name = "ColumnLabel03"
        Me.ColumnLabel03.Size = New System.Drawing.Size(80, 16)
        Me.ColumnLabel03.Text = "Column 4"
        Me.ColumnLabel03.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'ColumnBox03
        '
        Me.ColumnBox03.AllowDrop = True
        Me.ColumnBox03.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.ColumnBox03.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ColumnBox03.ColNumber = 3
        Me.ColumnBox03.LinNumber = 0
        Me.ColumnBox03.Location = New System.Drawing.Point(256, 20)
        Me.ColumnBox03.Name = "ColumnBox03"
        Me.ColumnBox03.ReadOnly = True
        Me.ColumnBox03.Size = New System.Drawing.Size(80, 20)
        Me.ColumnBox03.TabStop = False
        '
        'ColumnLabel04
        '
        Me.ColumnLabel04.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ColumnLabel04.Location = New System.Drawing.Point(340, 4)
        Me.ColumnLabel04.Name = "ColumnLabel04"
        Me.ColumnLabel04.Size = New System.Drawing.Size(80, 16)
        Me.ColumnLabel04.Text = "Column 5"
        Me.ColumnLabel04.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'ColumnBox04
        '
        Me.ColumnBox04.AllowDrop = True
        Me.ColumnBox04.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.ColumnBox04.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ColumnBox04.ColNumber = 4
        Me.ColumnBox04.LinNumber = 0
        Me.ColumnBox04.Location = New System.Drawing.Point(340, 20)
        Me.ColumnBox04.Name = "ColumnBox04"
        Me.ColumnBox04.ReadOnly = True
        Me.ColumnBox04.Size = New System.Drawing.Size(80, 20)
        Me.ColumnBox04.TabStop = False
        '
        'ColumnLabel05
        '
        Me.ColumnLabel05.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ColumnLabel05.Location = New System.Drawing.Point(424, 4)
        Me.ColumnLabel05.Name = "ColumnLabel05"
        Me.ColumnLabel05.Size = New System.Drawing.Size(80, 16)
        Me.ColumnLabel05.Text = "Column 6"
        Me.ColumnLabel05.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'ColumnBox05
        '
        Me.ColumnBox05.AllowDrop = True
        Me.ColumnBox05.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.ColumnBox05.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ColumnBox05.ColNumber = 5
        Me.ColumnBox05.LinNumber = 0
        Me.ColumnBox05.Location = New System.Drawing.Point(424, 20)
        Me.ColumnBox05.Name = "ColumnBox05"
        Me.ColumnBox05.ReadOnly = True
        Me.ColumnBox05.Size = New System.Drawing.Size(80, 20)
        Me.ColumnBox05.TabStop = False
        '
        'ColumnLabel06
        '
        Me.ColumnLabel06.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ColumnLabel06.Location = New System.Drawing.Point(508, 4)
        Me.ColumnLabel06.Name = "ColumnLabel06"
        Me.ColumnLabel06.Size = New System.Drawing.Size(80, 16)
        Me.ColumnLabel06.Text = "Column 7"
        Me.ColumnLabel06.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'ColumnBox06
        '
        Me.ColumnBox06.AllowDrop = True
        Me.ColumnBox06.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.ColumnBox06.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ColumnBox06.ColNumber = 6
        Me.ColumnBox06.LinNumber = 0
        Me.ColumnBox06.Location = New System.Drawing.Point(508, 20)
        Me.ColumnBox06.Name = "ColumnBox06"
        Me.ColumnBox06.ReadOnly = True
        Me.ColumnBox06.Size = New System.Drawing.Size(80, 20)
        Me.ColumnBox06.TabStop = False
        '
        'ColumnLabel07
        '
        Me.ColumnLabel07.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ColumnLabel07.Location = New System.Drawing.Point(592, 4)
        Me.ColumnLabel07.Name = "ColumnLabel07"
        Me.ColumnLabel07.Size = New System.Drawing.Size(80, 16)
        Me.ColumnLabel07.Text = "Column 8"
        Me.ColumnLabel07.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'ColumnBox07
        '
        Me.ColumnBox07.AllowDrop = True
        Me.ColumnBox07.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.ColumnBox07.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ColumnBox07.ColNumber = 7
        Me.ColumnBox07.LinNumber = 0
        Me.ColumnBox07.Location = New System.Drawing.Point(592, 20)
        Me.ColumnBox07.Name = "ColumnBox07"
        Me.ColumnBox07.ReadOnly = True
        Me.ColumnBox07.Size = New System.Drawing.Size(80, 20)
        Me.ColumnBox07.TabStop = False
        '
        'ColumnLabel08
        '
        Me.ColumnLabel08.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ColumnLabel08.Location = New System.Drawing.Point(676, 4)
        Me.ColumnLabel08.Name = "ColumnLabel08"
        Me.ColumnLabel08.Size = New System.Drawing.Size(80, 16)
        Me.ColumnLabel08.Text = "Column 9"
        Me.ColumnLabel08.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'ColumnBox08
        '
        Me.ColumnBox08.AllowDrop = True
        Me.ColumnBox08.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.ColumnBox08.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ColumnBox08.ColNumber = 8
        Me.ColumnBox08.LinNumber = 0
        Me.ColumnBox08.Location = New System.Drawing.Point(676, 20)
        Me.ColumnBox08.Name = "ColumnBox08"
        Me.ColumnBox08.ReadOnly = True
        Me.ColumnBox08.Size = New System.Drawing.Size(80, 20)
        Me.ColumnBox08.TabStop = False
        '
        'ColumnLabel09
        '
        Me.ColumnLabel09.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ColumnLabel09.Location = New System.Drawing.Point(760, 4)
        Me.ColumnLabel09.Name = "ColumnLabel09"
        Me.ColumnLabel09.Size = New System.Drawing.Size(80, 16)
        Me.ColumnLabel09.Text = "Column 10"
        Me.ColumnLabel09.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'ColumnBox09
        '
        Me.ColumnBox09.AllowDrop = True
        Me.ColumnBox09.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.ColumnBox09.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ColumnBox09.ColNumber = 9
        Me.ColumnBox09.LinNumber = 0
        Me.ColumnBox09.Location = New System.Drawing.Point(760, 20)
        Me.ColumnBox09.Name = "ColumnBox09"
        Me.ColumnBox09.ReadOnly = True
        Me.ColumnBox09.Size = New System.Drawing.Size(80, 20)
        Me.ColumnBox09.TabStop = False
        '
        'ColumnLabel10
        '
        Me.ColumnLabel10.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ColumnLabel10.Location = New System.Drawing.Point(844, 4)
        Me.ColumnLabel10.Name = "ColumnLabel10"
        Me.ColumnLabel10.Size = New System.Drawing.Size(80, 16)
        Me.ColumnLabel10.Text = "Column 11"
        Me.ColumnLabel10.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'ColumnBox10
        '
        Me.ColumnBox10.AllowDrop = True
        Me.ColumnBox10.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.ColumnBox10.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ColumnBox10.ColNumber = 10
        Me.ColumnBox10.LinNumber = 0
        Me.ColumnBox10.Location = New System.Drawing.Point(844, 20)
        Me.ColumnBox10.Name = "ColumnBox10"
        Me.ColumnBox10.ReadOnly = True
        Me.ColumnBox10.Size = New System.Drawing.Size(80, 20)
        Me.ColumnBox10.TabStop = False
        '
        'Caption11
        '
        Me.Caption11.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Caption11.Location = New System.Drawing.Point(928, 4)
        Me.Caption11.Name = "Caption11"
        Me.Caption11.Size = New System.Drawing.Size(80, 16)
        Me.Caption11.Text = "Column 12"
        Me.Caption11.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'DropTarget11
        '
        Me.DropTarget11.AllowDrop = True
        Me.DropTarget11.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.DropTarget11.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DropTarget11.ColNumber = 11
        Me.DropTarget11.LinNumber = 0
        Me.DropTarget11.Location = New System.Drawing.Point(928, 20)
        Me.DropTarget11.Name = "DropTarget11"
        Me.DropTarget11.ReadOnly = True
        Me.DropTarget11.Size = New System.Drawing.Size(80, 20)
        Me.DropTarget11.TabStop = False
        '
        'Caption12
        '
        Me.Caption12.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Caption12.Location = New System.Drawing.Point(1012, 4)
        Me.Caption12.Name = "Caption12"
        Me.Caption12.Size = New System.Drawing.Size(80, 16)
        Me.Caption12.Text = "Column 13"
        Me.Caption12.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'DropTarget12
        '
        Me.DropTarget12.AllowDrop = True
        Me.DropTarget12.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.DropTarget12.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DropTarget12.ColNumber = 12
        Me.DropTarget12.LinNumber = 0
        Me.DropTarget12.Location = New System.Drawing.Point(1012, 20)
        Me.DropTarget12.Name = "DropTarget12"
        Me.DropTarget12.ReadOnly = True
        Me.DropTarget12.Size = New System.Drawing.Size(80, 20)
        Me.DropTarget12.TabStop = False
        '
        'Caption13
        '
        Me.Caption13.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Caption13.Location = New System.Drawing.Point(1096, 4)
        Me.Caption13.Name = "Caption13"
        Me.Caption13.Size = New System.Drawing.Size(80, 16)
        Me.Caption13.Text = "Column 14"
        Me.Caption13.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'DropTarget13
        '
        Me.DropTarget13.AllowDrop = True
        Me.DropTarget13.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.DropTarget13.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DropTarget13.ColNumber = 13
        Me.DropTarget13.LinNumber = 0
        Me.DropTarget13.Location = New System.Drawing.Point(1096, 20)
        Me.DropTarget13.Name = "DropTarget13"
        Me.DropTarget13.ReadOnly = True
        Me.DropTarget13.Size = New System.Drawing.Size(80, 20)
        Me.DropTarget13.TabStop = False
        '
        'Caption14
        '
        Me.Caption14.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Caption14.Location = New System.Drawing.Point(1180, 4)
        Me.Caption14.Name = "Caption14"
        Me.Caption14.Size = New System.Drawing.Size(80, 16)
        Me.Caption14.Text = "Column 15"
        Me.Caption14.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'DropTarget14
        '
        Me.DropTarget14.AllowDrop = True
        Me.DropTarget14.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.DropTarget14.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DropTarget14.ColNumber = 14
        Me.DropTarget14.LinNumber = 0
        Me.DropTarget14.Location = New System.Drawing.Point(1180, 20)
        Me.DropTarget14.Name = "DropTarget14"
        Me.DropTarget14.ReadOnly = True
        Me.DropTarget14.Size = New System.Drawing.Size(80, 20)
        Me.DropTarget14.TabStop = False
        '
        'Caption15
        '
        Me.Caption15.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Caption15.Location = New System.Drawing.Point(1264, 4)
        Me.Caption15.Name = "Caption15"
        Me.Caption15.Size = New System.Drawing.Size(80, 16)
        Me.Caption15.Text = "Column 16"
        Me.Caption15.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'DropTarget15
        '
        Me.DropTarget15.AllowDrop = True
        Me.DropTarget15.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.DropTarget15.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DropTarget15.ColNumber = 15
        Me.DropTarget15.LinNumber = 0
        Me.DropTarget15.Location = New System.Drawing.Point(1264, 20)
        Me.DropTarget15.Name = "DropTarget15"
        Me.DropTarget15.ReadOnly = True
        Me.DropTarget15.Size = New System.Drawing.Size(80, 20)
        Me.DropTarget15.TabStop = False
        '
        'Caption16
        '
        Me.Caption16.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Caption16.Location = New System.Drawing.Point(1348, 4)
        Me.Caption16.Name = "Caption16"
        Me.Caption16.Size = New System.Drawing.Size(80, 16)
        Me.Caption16.Text = "Column 17"
        Me.Caption16.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'DropTarget16
        '
        Me.DropTarget16.AllowDrop = True
        Me.DropTarget16.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.DropTarget16.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DropTarget16.ColNumber = 16
        Me.DropTarget16.LinNumber = 0
        Me.DropTarget16.Location = New System.Drawing.Point(1348, 20)
        Me.DropTarget16.Name = "DropTarget16"
        Me.DropTarget16.ReadOnly = True
        Me.DropTarget16.Size = New System.Drawing.Size(80, 20)
        Me.DropTarget16.TabStop = False
        '
        'Caption17
        '
        Me.Caption17.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Caption17.Location = New System.Drawing.Point(1432, 4)
        Me.Caption17.Name = "Caption17"
        Me.Caption17.Size = New System.Drawing.Size(80, 16)
        Me.Caption17.Text = "Column 18"
        Me.Caption17.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'DropTarget17
        '
        Me.DropTarget17.AllowDrop = True
        Me.DropTarget17.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.DropTarget17.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DropTarget17.ColNumber = 17
        Me.DropTarget17.LinNumber = 0
        Me.DropTarget17.Location = New System.Drawing.Point(1432, 20)
        Me.DropTarget17.Name = "DropTarget17"
        Me.DropTarget17.ReadOnly = True
        Me.DropTarget17.Size = New System.Drawing.Size(80, 20)
        Me.DropTarget17.TabStop = False
        '
        'Caption18
        '
        Me.Caption18.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Caption18.Location = New System.Drawing.Point(1516, 4)
        Me.Caption18.Name = "Caption18"
        Me.Caption18.Size = New System.Drawing.Size(80, 16)
        Me.Caption18.Text = "Column 19"
        Me.Caption18.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'DropTarget18
        '
        Me.DropTarget18.AllowDrop = True
        Me.DropTarget18.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.DropTarget18.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DropTarget18.ColNumber = 18
        Me.DropTarget18.LinNumber = 0
        Me.DropTarget18.Location = New System.Drawing.Point(1516, 20)
        Me.DropTarget18.Name = "DropTarget18"
        Me.DropTarget18.ReadOnly = True
        Me.DropTarget18.Size = New System.Drawing.Size(80, 20)
        Me.DropTarget18.TabStop = False
        '
        'Caption19
        '
        Me.Caption19.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Caption19.Location = New System.Drawing.Point(1600, 4)
        Me.Caption19.Name = "Caption19"
        Me.Caption19.Size = New System.Drawing.Size(80, 16)
        Me.Caption19.Text = "Column 20"
        Me.Caption19.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'DropTarget19
        '
        Me.DropTarget19.AllowDrop = True
        Me.DropTarget19.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.DropTarget19.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DropTarget19.ColNumber = 19
        Me.DropTarget19.LinNumber = 0
        Me.DropTarget19.Location = New System.Drawing.Point(1600, 20)
        Me.DropTarget19.Name = "DropTarget19"
        Me.DropTarget19.ReadOnly = True
        Me.DropTarget19.Size = New System.Drawing.Size(80, 20)
        Me.DropTarget19.TabStop = False
        '
        'Caption20
        '
        Me.Caption20.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Caption20.Location = New System.Drawing.Point(1684, 4)
        Me.Caption20.Name = "Caption20"
        Me.Caption20.Size = New System.Drawing.Size(80, 16)
        Me.Caption20.Text = "Column 21"
        Me.Caption20.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'DropTarget20
        '
        Me.DropTarget20.AllowDrop = True
        Me.DropTarget20.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.DropTarget20.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DropTarget20.ColNumber = 20
        Me.DropTarget20.LinNumber = 0
        Me.DropTarget20.Location = New System.Drawing.Point(1684, 20)
        Me.DropTarget20.Name = "DropTarget20"
        Me.DropTarget20.ReadOnly = True
        Me.DropTarget20.Size = New System.Drawing.Size(80, 20)
        Me.DropTarget20.TabStop = False
        '
        'Caption21
        '
        Me.Caption21.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Caption21.Location = New System.Drawing.Point(1768, 4)
        Me.Caption21.Name = "Caption21"
        Me.Caption21.Size = New System.Drawing.Size(80, 16)
        Me.Caption21.Text = "Column 22"
        Me.Caption21.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'DropTarget21
        '
        Me.DropTarget21.AllowDrop = True
        Me.DropTarget21.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.DropTarget21.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DropTarget21.ColNumber = 21
        Me.DropTarget21.LinNumber = 0
        Me.DropTarget21.Location = New System.Drawing.Point(1768, 20)
        Me.DropTarget21.Name = "DropTarget21"
        Me.DropTarget21.ReadOnly = True
        Me.DropTarget21.Size = New System.Drawing.Size(80, 20)
        Me.DropTarget21.TabStop = False
        '
        'Caption22
        '
        Me.Caption22.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Caption22.Location = New System.Drawing.Point(1852, 4)
        Me.Caption22.Name = "Caption22"
        Me.Caption22.Size = New System.Drawing.Size(80, 16)
        Me.Caption22.Text = "Column 23"
        Me.Caption22.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'DropTarget22
        '
        Me.DropTarget22.AllowDrop = True
        Me.DropTarget22.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.DropTarget22.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DropTarget22.ColNumber = 22
        Me.DropTarget22.LinNumber = 0
        Me.DropTarget22.Location = New System.Drawing.Point(1852, 20)
        Me.DropTarget22.Name = "DropTarget22"
        Me.DropTarget22.ReadOnly = True
        Me.DropTarget22.Size = New System.Drawing.Size(80, 20)
        Me.DropTarget22.TabStop = False
        '
        'Caption23
        '
        Me.Caption23.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Caption23.Location = New System.Drawing.Point(1936, 4)
        Me.Caption23.Name = "Caption23"
        Me.Caption23.Size = New System.Drawing.Size(80, 16)
        Me.Caption23.Text = "Column 24"
        Me.Caption23.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'DropTarget23
        '
        Me.DropTarget23.AllowDrop = True
        Me.DropTarget23.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.DropTarget23.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DropTarget23.ColNumber = 23
        Me.DropTarget23.LinNumber = 0
        Me.DropTarget23.Location = New System.Drawing.Point(1936, 20)
        Me.DropTarget23.Name = "DropTarget23"
        Me.DropTarget23.ReadOnly = True
        Me.DropTarget23.Size = New System.Drawing.Size(80, 20)
        Me.DropTarget23.TabStop = False
        '
        'Caption24
        '
        Me.Caption24.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Caption24.Location = New System.Drawing.Point(2020, 4)
        Me.Caption24.Name = "Caption24"
        Me.Caption24.Size = New System.Drawing.Size(80, 16)
        Me.Caption24.Text = "Column 25"
        Me.Caption24.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'DropTarget24
        '
        Me.DropTarget24.AllowDrop = True
        Me.DropTarget24.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.DropTarget24.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DropTarget24.ColNumber = 24
        Me.DropTarget24.LinNumber = 0
        Me.DropTarget24.Location = New System.Drawing.Point(2020, 20)
        Me.DropTarget24.Name = "DropTarget24"
        Me.DropTarget24.ReadOnly = True
        Me.DropTarget24.Size = New System.Drawing.Size(80, 20)
        Me.DropTarget24.TabStop = False
        '
        'Caption25
        '
        Me.Caption25.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Caption25.Location = New System.Drawing.Point(2104, 4)
        Me.Caption25.Name = "Caption25"
        Me.Caption25.Size = New System.Drawing.Size(80, 16)
        Me.Caption25.Text = "Column 26"
        Me.Caption25.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'DropTarget25
        '
        Me.DropTarget25.AllowDrop = True
        Me.DropTarget25.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.DropTarget25.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DropTarget25.ColNumber = 25
        Me.DropTarget25.LinNumber = 0
        Me.DropTarget25.Location = New System.Drawing.Point(2104, 20)
        Me.DropTarget25.Name = "DropTarget25"
        Me.DropTarget25.ReadOnly = True
        Me.DropTarget25.Size = New System.Drawing.Size(80, 20)
        Me.DropTarget25.TabStop = False
        '
        'Caption26
        '
        Me.Caption26.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Caption26.Location = New System.Drawing.Point(2188, 4)
        Me.Caption26.Name = "Caption26"
        Me.Caption26.Size = New System.Drawing.Size(80, 16)
        Me.Caption26.Text = "Column 27"
        Me.Caption26.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'DropTarget26
        '
        Me.DropTarget26.AllowDrop = True
        Me.DropTarget26.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.DropTarget26.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DropTarget26.ColNumber = 26
        Me.DropTarget26.LinNumber = 0
        Me.DropTarget26.Location = New System.Drawing.Point(2188, 20)
        Me.DropTarget26.Name = "DropTarget26"
        Me.DropTarget26.ReadOnly = True
        Me.DropTarget26.Size = New System.Drawing.Size(80, 20)
        Me.DropTarget26.TabStop = False
        '
        'Caption27
        '
        Me.Caption27.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Caption27.Location = New System.Drawing.Point(2272, 4)
        Me.Caption27.Name = "Caption27"
        Me.Caption27.Size = New System.Drawing.Size(80, 16)
        Me.Caption27.Text = "Column 28"
        Me.Caption27.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'DropTarget27
        '
        Me.DropTarget27.AllowDrop = True
        Me.DropTarget27.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.DropTarget27.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DropTarget27.ColNumber = 27
        Me.DropTarget27.LinNumber = 0
        Me.DropTarget27.Location = New System.Drawing.Point(2272, 20)
        Me.DropTarget27.Name = "DropTarget27"
        Me.DropTarget27.ReadOnly = True
        Me.DropTarget27.Size = New System.Drawing.Size(80, 20)
        Me.DropTarget27.TabStop = False
        '
        'Caption28
        '
        Me.Caption28.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Caption28.Location = New System.Drawing.Point(2356, 4)
        Me.Caption28.Name = "Caption28"
        Me.Caption28.Size = New System.Drawing.Size(80, 16)
        Me.Caption28.Text = "Column 29"
        Me.Caption28.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'DropTarget28
        '
        Me.DropTarget28.AllowDrop = True
        Me.DropTarget28.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.DropTarget28.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DropTarget28.ColNumber = 28
        Me.DropTarget28.LinNumber = 0
        Me.DropTarget28.Location = New System.Drawing.Point(2356, 20)
        Me.DropTarget28.Name = "DropTarget28"
        Me.DropTarget28.ReadOnly = True
        Me.DropTarget28.Size = New System.Drawing.Size(80, 20)
        Me.DropTarget28.TabStop = False
        '
        'Caption29
        '
        Me.Caption29.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Caption29.Location = New System.Drawing.Point(2440, 4)
        Me.Caption29.Name = "Caption29"
        Me.Caption29.Size = New System.Drawing.Size(80, 16)
        Me.Caption29.Text = "Column 30"
        Me.Caption29.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'DropTarget29
        '
        Me.DropTarget29.AllowDrop = True
        Me.DropTarget29.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.DropTarget29.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DropTarget29.ColNumber = 29
        Me.DropTarget29.LinNumber = 0
        Me.DropTarget29.Location = New System.Drawing.Point(2440, 20)
        Me.DropTarget29.Name = "DropTarget29"
        Me.DropTarget29.ReadOnly = True
        Me.DropTarget29.Size = New System.Drawing.Size(80, 20)
        Me.DropTarget29.TabStop = False
        '
        'Caption30
        '
        Me.Caption30.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Caption30.Location = New System.Drawing.Point(2524, 4)
        Me.Caption30.Name = "Caption30"
        Me.Caption30.Size = New System.Drawing.Size(80, 16)
        Me.Caption30.Text = "Column 31"
        Me.Caption30.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'DropTarget30
        '
        Me.DropTarget30.AllowDrop = True
        Me.DropTarget30.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.DropTarget30.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DropTarget30.ColNumber = 30
        Me.DropTarget30.LinNumber = 0
        Me.DropTarget30.Location = New System.Drawing.Point(2524, 20)
        Me.DropTarget30.Name = "DropTarget30"
        Me.DropTarget30.ReadOnly = True
        Me.DropTarget30.Size = New System.Drawing.Size(80, 20)
        Me.DropTarget30.TabStop = False
        '
        'Caption31
        '
        Me.Caption31.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Caption31.Location = New System.Drawing.Point(2608, 4)
        Me.Caption31.Name = "Caption31"
        Me.Caption31.Size = New System.Drawing.Size(80, 16)
        Me.Caption31.Text = "Column 32"
        Me.Caption31.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'DropTarget31
        '
        Me.DropTarget31.AllowDrop = True
        Me.DropTarget31.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.DropTarget31.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DropTarget31.ColNumber = 31
        Me.DropTarget31.LinNumber = 0
        Me.DropTarget31.Location = New System.Drawing.Point(2608, 20)
        Me.DropTarget31.Name = "DropTarget31"
        Me.DropTarget31.ReadOnly = True
        Me.DropTarget31.Size = New System.Drawing.Size(80, 20)
        Me.DropTarget31.TabStop = False
        '
        'lbl32
        '
        Me.lbl32.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lbl32.Location = New System.Drawing.Point(2692, 4)
        Me.lbl32.Name = "lbl32"
        Me.lbl32.Size = New System.Drawing.Size(80, 16)
        Me.lbl32.Text = "Column 33"
        Me.lbl32.TextAlign = System.Drawing.ContentAlignment.BottomCenter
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
        Me.drp32.Size = New System.Drawing.Size(80, 20)
        Me.drp32.TabStop = False
        '
        'lbl33
        '
        Me.lbl33.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lbl33.Location = New System.Drawing.Point(2776, 4)
        Me.lbl33.Name = "lbl33"
        Me.lbl33.Size = New System.Drawing.Size(80, 16)
        Me.lbl33.Text = "Column 34"
        Me.lbl33.TextAlign = System.Drawing.ContentAlignment.BottomCenter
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
        Me.drp33.Size = New System.Drawing.Size(80, 20)
        Me.drp33.TabStop = False
        '
        'lbl34
        '
        Me.lbl34.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lbl34.Location = New System.Drawing.Point(2860, 4)
        Me.lbl34.Name = "lbl34"
        Me.lbl34.Size = New System.Drawing.Size(80, 16)
        Me.lbl34.Text = "Column 35"
        Me.lbl34.TextAlign = System.Drawing.ContentAlignment.BottomCenter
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
        Me.drp34.Size = New System.Drawing.Size(80, 20)
        Me.drp34.TabStop = False
        '
        'lbl35
        '
        Me.lbl35.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lbl35.Location = New System.Drawing.Point(2944, 4)
        Me.lbl35.Name = "lbl35"
        Me.lbl35.Size = New System.Drawing.Size(80, 16)
        Me.lbl35.Text = "Column 36"
        Me.lbl35.TextAlign = System.Drawing.ContentAlignment.BottomCenter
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
        Me.drp35.Size = New System.Drawing.Size(80, 20)
        Me.drp35.TabStop = False
        '
        'pnlIn
        '
        Me.pnlIn.Controls.Add(Me.ColumnLabel00)
        Me.pnlIn.Controls.Add(Me.DropTarget00)
        Me.pnlIn.Controls.Add(Me.ColumnLabel01)
        Me.pnlIn.Controls.Add(Me.ColumnBox01)
        Me.pnlIn.Controls.Add(Me.ColumnLabel02)
        Me.pnlIn.Controls.Add(Me.ColumnBox02)
        Me.pnlIn.Controls.Add(Me.ColumnLabel03)
        Me.pnlIn.Controls.Add(Me.ColumnBox03)
        Me.pnlIn.Controls.Add(Me.ColumnLabel04)
        Me.pnlIn.Controls.Add(Me.ColumnBox04)
        Me.pnlIn.Controls.Add(Me.ColumnLabel05)
        Me.pnlIn.Controls.Add(Me.ColumnBox05)
        Me.pnlIn.Controls.Add(Me.ColumnLabel06)
        Me.pnlIn.Controls.Add(Me.ColumnBox06)
        Me.pnlIn.Controls.Add(Me.ColumnLabel07)
        Me.pnlIn.Controls.Add(Me.ColumnBox07)
        Me.pnlIn.Controls.Add(Me.ColumnLabel08)
        Me.pnlIn.Controls.Add(Me.ColumnBox08)
        Me.pnlIn.Controls.Add(Me.ColumnLabel09)
        Me.pnlIn.Controls.Add(Me.ColumnBox09)
        Me.pnlIn.Controls.Add(Me.ColumnLabel10)
        Me.pnlIn.Controls.Add(Me.ColumnBox10)
        Me.pnlIn.Controls.Add(Me.Caption11)
        Me.pnlIn.Controls.Add(Me.DropTarget11)
        Me.pnlIn.Controls.Add(Me.Caption12)
        Me.pnlIn.Controls.Add(Me.DropTarget12)
        Me.pnlIn.Controls.Add(Me.Caption13)
        Me.pnlIn.Controls.Add(Me.DropTarget13)
        Me.pnlIn.Controls.Add(Me.Caption14)
        Me.pnlIn.Controls.Add(Me.DropTarget14)
        Me.pnlIn.Controls.Add(Me.Caption15)
        Me.pnlIn.Controls.Add(Me.DropTarget15)
        Me.pnlIn.Controls.Add(Me.Caption16)
        Me.pnlIn.Controls.Add(Me.DropTarget16)
        Me.pnlIn.Controls.Add(Me.Caption17)
        Me.pnlIn.Controls.Add(Me.DropTarget17)
        Me.pnlIn.Controls.Add(Me.Caption18)
        Me.pnlIn.Controls.Add(Me.DropTarget18)
        Me.pnlIn.Controls.Add(Me.Caption19)
        Me.pnlIn.Controls.Add(Me.DropTarget19)
        Me.pnlIn.Controls.Add(Me.Caption20)
        Me.pnlIn.Controls.Add(Me.DropTarget20)
        Me.pnlIn.Controls.Add(Me.Caption21)
        Me.pnlIn.Controls.Add(Me.DropTarget21)
        Me.pnlIn.Controls.Add(Me.Caption22)
        Me.pnlIn.Controls.Add(Me.DropTarget22)
        Me.pnlIn.Controls.Add(Me.Caption23)
        Me.pnlIn.Controls.Add(Me.DropTarget23)
        Me.pnlIn.Controls.Add(Me.Caption24)
        Me.pnlIn.Controls.Add(Me.DropTarget24)
        Me.pnlIn.Controls.Add(Me.Caption25)
        Me.pnlIn.Controls.Add(Me.DropTarget25)
        Me.pnlIn.Controls.Add(Me.Caption26)
        Me.pnlIn.Controls.Add(Me.DropTarget26)
        Me.pnlIn.Controls.Add(Me.Caption27)
        Me.pnlIn.Controls.Add(Me.DropTarget27)
        Me.pnlIn.Controls.Add(Me.Caption28)
        Me.pnlIn.Controls.Add(Me.DropTarget28)
        Me.pnlIn.Controls.Add(Me.Caption29)
        Me.pnlIn.Controls.Add(Me.DropTarget29)
        Me.pnlIn.Controls.Add(Me.Caption30)
        Me.pnlIn.Controls.Add(Me.DropTarget30)
        Me.pnlIn.Controls.Add(Me.Caption31)
        Me.pnlIn.Controls.Add(Me.DropTarget31)
        Me.pnlIn.Controls.Add(Me.lbl32)
        Me.pnlIn.Controls.Add(Me.drp32)
        Me.pnlIn.Controls.Add(Me.lbl33)
        Me.pnlIn.Controls.Add(Me.drp33)
        Me.pnlIn.Controls.Add(Me.lbl34)
        Me.pnlIn.Controls.Add(Me.drp34)
        Me.pnlIn.Controls.Add(Me.lbl35)
        Me.pnlIn.Controls.Add(Me.drp35)
        Me.pnlIn.Location = New System.Drawing.Point(0, 0)
        Me.pnlIn.Name = "pnlIn"
        Me.pnlIn.Size = New System.Drawing.Size(3032, 44)
        '
        'pnlOut
        '
        Me.pnlOut.Controls.Add(Me.pnlIn)
        Me.pnlOut.Location = New System.Drawing.Point(68, 24)
        Me.pnlOut.Name = "pnlOut"
        Me.pnlOut.Size = New System.Drawing.Size(594, 46)
        '
        'lblHeading
        '
        Me.lblHeading.Location = New System.Drawing.Point(20, 6)
        Me.lblHeading.Name = "lblHeading"
        Me.lblHeading.Size = New System.Drawing.Size(300, 16)
        Me.lblHeading.Text = "Drag fields from the lists below into the columns:"
        '
        'btnLeft
        '
        Me.btnLeft.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnLeft.Image = ArrowImage(True)
        Me.btnLeft.TabStop = False
        Me.btnLeft.Location = New System.Drawing.Point(20, 45)
        Me.btnLeft.Name = "btnLeft"
        Me.btnLeft.Size = New System.Drawing.Size(20, 20)
        '
        'rptLeft
        '
        Me.rptLeft.Orientation = RenbeTix.Support.cEnum.Orientation.Down
        Me.rptLeft.TabStop = False
        Me.rptLeft.Location = New System.Drawing.Point(44, 45)
        Me.rptLeft.Name = "rptLeft"
        Me.rptLeft.Size = New System.Drawing.Size(20, 20)
        '
        'rptRight
        '
        Me.rptRight.Orientation = RenbeTix.Support.cEnum.Orientation.Up
        Me.rptRight.TabStop = False
        Me.rptRight.Location = New System.Drawing.Point(666, 45)
        Me.rptRight.Name = "rptRight"
        Me.rptRight.Size = New System.Drawing.Size(20, 20)
        '
        'btnRight
        '
        Me.btnRight.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnRight.Image = ArrowImage(False)
        Me.btnRight.TabStop = False
        Me.btnRight.Location = New System.Drawing.Point(690, 45)
        Me.btnRight.Name = "btnRight"
        Me.btnRight.Size = New System.Drawing.Size(20, 20)
        '
        'lblFields
        '
        Me.lblFields.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblFields.Location = New System.Drawing.Point(20, 84)
        Me.lblFields.Name = "lblFields"
        Me.lblFields.Size = New System.Drawing.Size(60, 16)
        Me.lblFields.TabIndex = 0
        Me.lblFields.Text = "Columns:"
        '
        'nudColumns
        '
        Me.nudColumns.Maximum = New Decimal(New Integer() {36, 0, 0, 0})
        Me.nudColumns.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudColumns.Value = New Decimal(New Integer() {8, 0, 0, 0})
        Me.nudColumns.Location = New System.Drawing.Point(84, 82)
        Me.nudColumns.Name = "nudColumns"
        Me.nudColumns.Size = New System.Drawing.Size(48, 20)
        Me.nudColumns.TabIndex = 1
        '
        'lblPayroll
        '
        Me.lblPayroll.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblPayroll.Location = New System.Drawing.Point(20, 112)
        Me.lblPayroll.Name = "lblPayroll"
        Me.lblPayroll.Size = New System.Drawing.Size(180, 16)
        Me.lblPayroll.TabIndex = 2
        Me.lblPayroll.Text = "Payroll Data:"
        '
        'lstPayroll
        '
        Me.lstPayroll.Location = New System.Drawing.Point(20, 128)
        Me.lstPayroll.Name = "lstPayroll"
        Me.lstPayroll.Size = New System.Drawing.Size(180, 212)
        Me.lstPayroll.TabIndex = 3
        '
        'lblEm
        '
        Me.lblEm.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblEm.Location = New System.Drawing.Point(212, 112)
        Me.lblEm.Name = "lblEm"
        Me.lblEm.Size = New System.Drawing.Size(180, 16)
        Me.lblEm.TabIndex = 4
        Me.lblEm.Text = "Employee Data:"
        '
        'lstEm
        '
        Me.lstEm.Location = New System.Drawing.Point(212, 128)
        Me.lstEm.Name = "lstEm"
        Me.lstEm.Size = New System.Drawing.Size(180, 212)
        Me.lstEm.TabIndex = 5
        '
        'lblExport
        '
        Me.lblExport.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblExport.Location = New System.Drawing.Point(410, 84)
        Me.lblExport.Name = "lblExport"
        Me.lblExport.Size = New System.Drawing.Size(320, 16)
        Me.lblExport.TabIndex = 6
        Me.lblExport.Text = "Export one line for each of the"
        '
        'lblGroup
        '
        Me.lblGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblGroup.Location = New System.Drawing.Point(410, 112)
        Me.lblGroup.Name = "lblGroup"
        Me.lblGroup.Size = New System.Drawing.Size(110, 16)
        Me.lblGroup.TabIndex = 7
        Me.lblGroup.Text = "Group lines by:"
        '
        'cboGroup
        '
        Me.cboGroup.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboGroup.Location = New System.Drawing.Point(524, 108)
        Me.cboGroup.Name = "cboGroup"
        Me.cboGroup.Size = New System.Drawing.Size(200, 21)
        Me.cboGroup.TabIndex = 8
        '
        'lblDelimiter
        '
        Me.lblDelimiter.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblDelimiter.Location = New System.Drawing.Point(410, 140)
        Me.lblDelimiter.Name = "lblDelimiter"
        Me.lblDelimiter.Size = New System.Drawing.Size(110, 16)
        Me.lblDelimiter.TabIndex = 9
        Me.lblDelimiter.Text = "Delimiter:"
        '
        'cboDelimiter
        '
        Me.cboDelimiter.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDelimiter.Location = New System.Drawing.Point(524, 136)
        Me.cboDelimiter.Name = "cboDelimiter"
        Me.cboDelimiter.Size = New System.Drawing.Size(120, 21)
        Me.cboDelimiter.TabIndex = 10
        '
        'txtDelimiter
        '
        Me.txtDelimiter.MaxLength = 1
        Me.txtDelimiter.Location = New System.Drawing.Point(652, 136)
        Me.txtDelimiter.Name = "txtDelimiter"
        Me.txtDelimiter.Size = New System.Drawing.Size(32, 20)
        Me.txtDelimiter.TabIndex = 11
        '
        'chkQuotes
        '
        Me.chkQuotes.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkQuotes.Location = New System.Drawing.Point(524, 162)
        Me.chkQuotes.Name = "chkQuotes"
        Me.chkQuotes.Size = New System.Drawing.Size(200, 18)
        Me.chkQuotes.TabIndex = 12
        Me.chkQuotes.Text = "Enclose fields in quotes"
        '
        'lblFullName
        '
        Me.lblFullName.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblFullName.Location = New System.Drawing.Point(410, 190)
        Me.lblFullName.Name = "lblFullName"
        Me.lblFullName.Size = New System.Drawing.Size(110, 16)
        Me.lblFullName.TabIndex = 13
        Me.lblFullName.Text = "Name format:"
        '
        'cboFullName
        '
        Me.cboFullName.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboFullName.Location = New System.Drawing.Point(524, 186)
        Me.cboFullName.Name = "cboFullName"
        Me.cboFullName.Size = New System.Drawing.Size(200, 21)
        Me.cboFullName.TabIndex = 14
        '
        'lblPayDate
        '
        Me.lblPayDate.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblPayDate.Location = New System.Drawing.Point(410, 218)
        Me.lblPayDate.Name = "lblPayDate"
        Me.lblPayDate.Size = New System.Drawing.Size(110, 16)
        Me.lblPayDate.TabIndex = 15
        Me.lblPayDate.Text = "Date format:"
        '
        'cboPayDate
        '
        Me.cboPayDate.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPayDate.Location = New System.Drawing.Point(524, 214)
        Me.cboPayDate.Name = "cboPayDate"
        Me.cboPayDate.Size = New System.Drawing.Size(200, 21)
        Me.cboPayDate.TabIndex = 16
        '
        'lblAdj
        '
        Me.lblAdj.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblAdj.Location = New System.Drawing.Point(410, 246)
        Me.lblAdj.Name = "lblAdj"
        Me.lblAdj.Size = New System.Drawing.Size(110, 16)
        Me.lblAdj.TabIndex = 17
        Me.lblAdj.Text = "Amount format:"
        '
        'cboAdj
        '
        Me.cboAdj.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboAdj.Location = New System.Drawing.Point(524, 242)
        Me.cboAdj.Name = "cboAdj"
        Me.cboAdj.Size = New System.Drawing.Size(200, 21)
        Me.cboAdj.TabIndex = 18
        '
        'lblNoJobs
        '
        Me.lblNoJobs.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblNoJobs.Location = New System.Drawing.Point(410, 274)
        Me.lblNoJobs.Name = "lblNoJobs"
        Me.lblNoJobs.Size = New System.Drawing.Size(110, 16)
        Me.lblNoJobs.TabIndex = 19
        Me.lblNoJobs.Text = "Lines with no job:"
        '
        'cmbNoJobs
        '
        Me.cmbNoJobs.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbNoJobs.Location = New System.Drawing.Point(524, 270)
        Me.cmbNoJobs.Name = "cmbNoJobs"
        Me.cmbNoJobs.Size = New System.Drawing.Size(200, 21)
        Me.cmbNoJobs.TabIndex = 20
        '
        'txtNoJobs
        '
        Me.txtNoJobs.Location = New System.Drawing.Point(524, 296)
        Me.txtNoJobs.Name = "txtNoJobs"
        Me.txtNoJobs.Size = New System.Drawing.Size(200, 20)
        Me.txtNoJobs.TabIndex = 21
        '
        'btnFixed
        '
        Me.btnFixed.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnFixed.Location = New System.Drawing.Point(410, 324)
        Me.btnFixed.Name = "btnFixed"
        Me.btnFixed.Size = New System.Drawing.Size(120, 24)
        Me.btnFixed.TabIndex = 22
        Me.btnFixed.Text = "&Fixed Width..."
        '
        'lblFixed
        '
        Me.lblFixed.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblFixed.Visible = False
        Me.lblFixed.Location = New System.Drawing.Point(536, 329)
        Me.lblFixed.Name = "lblFixed"
        Me.lblFixed.Size = New System.Drawing.Size(190, 16)
        Me.lblFixed.TabIndex = 23
        Me.lblFixed.Text = "Fixed-width positions are set."
        '
        'btnOptions
        '
        Me.btnOptions.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOptions.Location = New System.Drawing.Point(410, 352)
        Me.btnOptions.Name = "btnOptions"
        Me.btnOptions.Size = New System.Drawing.Size(120, 24)
        Me.btnOptions.TabIndex = 24
        Me.btnOptions.Text = "&Options..."
        '
        'btnClear
        '
        Me.btnClear.CausesValidation = False
        Me.btnClear.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnClear.Location = New System.Drawing.Point(20, 356)
        Me.btnClear.Name = "btnClear"
        Me.btnClear.Size = New System.Drawing.Size(96, 24)
        Me.btnClear.TabIndex = 25
        Me.btnClear.Text = "C&lear"
        '
        'btnOK
        '
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOK.Location = New System.Drawing.Point(420, 392)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(96, 24)
        Me.btnOK.TabIndex = 26
        Me.btnOK.Text = "OK"
        '
        'btnCancel
        '
        Me.btnCancel.CausesValidation = False
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(524, 392)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(96, 24)
        Me.btnCancel.TabIndex = 27
        Me.btnCancel.Text = "Cancel"
        '
        'btnHelp
        '
        Me.btnHelp.CausesValidation = False
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnHelp.Location = New System.Drawing.Point(628, 392)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(96, 24)
        Me.btnHelp.TabIndex = 28
        Me.btnHelp.Text = "&Help"
        '
        'frmExFileFormat_Expand
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(744, 428)
        Me.Controls.Add(Me.lblHeading)
        Me.Controls.Add(Me.btnLeft)
        Me.Controls.Add(Me.rptLeft)
        Me.Controls.Add(Me.btnRight)
        Me.Controls.Add(Me.rptRight)
        Me.Controls.Add(Me.pnlOut)
        Me.Controls.Add(Me.lblFields)
        Me.Controls.Add(Me.nudColumns)
        Me.Controls.Add(Me.lblPayroll)
        Me.Controls.Add(Me.lstPayroll)
        Me.Controls.Add(Me.lblEm)
        Me.Controls.Add(Me.lstEm)
        Me.Controls.Add(Me.lblExport)
        Me.Controls.Add(Me.cboGroup)
        Me.Controls.Add(Me.lblGroup)
        Me.Controls.Add(Me.lblDelimiter)
        Me.Controls.Add(Me.cboDelimiter)
        Me.Controls.Add(Me.txtDelimiter)
        Me.Controls.Add(Me.chkQuotes)
        Me.Controls.Add(Me.lblFullName)
        Me.Controls.Add(Me.cboFullName)
        Me.Controls.Add(Me.lblPayDate)
        Me.Controls.Add(Me.cboPayDate)
        Me.Controls.Add(Me.lblAdj)
        Me.Controls.Add(Me.cboAdj)
        Me.Controls.Add(Me.lblNoJobs)
        Me.Controls.Add(Me.cmbNoJobs)
        Me.Controls.Add(Me.txtNoJobs)
        Me.Controls.Add(Me.btnFixed)
        Me.Controls.Add(Me.lblFixed)
        Me.Controls.Add(Me.btnOptions)
        Me.Controls.Add(Me.btnClear)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnHelp)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmExFileFormat_Expand"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = " Export File Format"
        Me.pnlIn.ResumeLayout(False)
        Me.pnlOut.ResumeLayout(False)
        CType(Me.nudColumns, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

    ''' <summary>
    ''' The jump-to-start and jump-to-end arrows of btnLeft and btnRight (black on white; Load makes
    ''' the white transparent).
    ''' </summary>
    Private Shared Function ArrowImage(ByVal ab_Left As Boolean) As System.Drawing.Image
        Dim lo_Bmp As New System.Drawing.Bitmap(12, 12)
        Using lo_G As System.Drawing.Graphics = System.Drawing.Graphics.FromImage(lo_Bmp)
            lo_G.Clear(System.Drawing.Color.White)
            If ab_Left Then
                lo_G.FillRectangle(System.Drawing.Brushes.Black, 1, 1, 2, 10)
                lo_G.FillPolygon(System.Drawing.Brushes.Black, New System.Drawing.Point() {New System.Drawing.Point(10, 1), New System.Drawing.Point(4, 6), New System.Drawing.Point(10, 11)})
            Else
                lo_G.FillRectangle(System.Drawing.Brushes.Black, 9, 1, 2, 10)
                lo_G.FillPolygon(System.Drawing.Brushes.Black, New System.Drawing.Point() {New System.Drawing.Point(1, 1), New System.Drawing.Point(7, 6), New System.Drawing.Point(1, 11)})
            End If
        End Using
        Return lo_Bmp
    End Function
End Class
End Namespace
