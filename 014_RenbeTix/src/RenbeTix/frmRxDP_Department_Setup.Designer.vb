Namespace RenbeTix
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRxDP_Department_Setup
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
        Dim recRpItem As RenbeTix.Support.clsRpItem = New RenbeTix.Support.clsRpItem
        Dim recRpItem1 As RenbeTix.Support.clsRpItem = New RenbeTix.Support.clsRpItem
        Dim recRpItem10 As RenbeTix.Support.clsRpItem = New RenbeTix.Support.clsRpItem
        Dim recRpItem11 As RenbeTix.Support.clsRpItem = New RenbeTix.Support.clsRpItem
        Dim recRpItem12 As RenbeTix.Support.clsRpItem = New RenbeTix.Support.clsRpItem
        Dim recRpItem13 As RenbeTix.Support.clsRpItem = New RenbeTix.Support.clsRpItem
        Dim recRpItem14 As RenbeTix.Support.clsRpItem = New RenbeTix.Support.clsRpItem
        Dim recRpItem15 As RenbeTix.Support.clsRpItem = New RenbeTix.Support.clsRpItem
        Dim recRpItem16 As RenbeTix.Support.clsRpItem = New RenbeTix.Support.clsRpItem
        Dim recRpItem17 As RenbeTix.Support.clsRpItem = New RenbeTix.Support.clsRpItem
        Dim recRpItem18 As RenbeTix.Support.clsRpItem = New RenbeTix.Support.clsRpItem
        Dim recRpItem19 As RenbeTix.Support.clsRpItem = New RenbeTix.Support.clsRpItem
        Dim recRpItem2 As RenbeTix.Support.clsRpItem = New RenbeTix.Support.clsRpItem
        Dim recRpItem20 As RenbeTix.Support.clsRpItem = New RenbeTix.Support.clsRpItem
        Dim recRpItem21 As RenbeTix.Support.clsRpItem = New RenbeTix.Support.clsRpItem
        Dim recRpItem22 As RenbeTix.Support.clsRpItem = New RenbeTix.Support.clsRpItem
        Dim recRpItem23 As RenbeTix.Support.clsRpItem = New RenbeTix.Support.clsRpItem
        Dim recRpItem24 As RenbeTix.Support.clsRpItem = New RenbeTix.Support.clsRpItem
        Dim recRpItem25 As RenbeTix.Support.clsRpItem = New RenbeTix.Support.clsRpItem
        Dim recRpItem26 As RenbeTix.Support.clsRpItem = New RenbeTix.Support.clsRpItem
        Dim recRpItem27 As RenbeTix.Support.clsRpItem = New RenbeTix.Support.clsRpItem
        Dim recRpItem28 As RenbeTix.Support.clsRpItem = New RenbeTix.Support.clsRpItem
        Dim recRpItem29 As RenbeTix.Support.clsRpItem = New RenbeTix.Support.clsRpItem
        Dim recRpItem3 As RenbeTix.Support.clsRpItem = New RenbeTix.Support.clsRpItem
        Dim recRpItem30 As RenbeTix.Support.clsRpItem = New RenbeTix.Support.clsRpItem
        Dim recRpItem31 As RenbeTix.Support.clsRpItem = New RenbeTix.Support.clsRpItem
        Dim recRpItem32 As RenbeTix.Support.clsRpItem = New RenbeTix.Support.clsRpItem
        Dim recRpItem4 As RenbeTix.Support.clsRpItem = New RenbeTix.Support.clsRpItem
        Dim recRpItem5 As RenbeTix.Support.clsRpItem = New RenbeTix.Support.clsRpItem
        Dim recRpItem6 As RenbeTix.Support.clsRpItem = New RenbeTix.Support.clsRpItem
        Dim recRpItem7 As RenbeTix.Support.clsRpItem = New RenbeTix.Support.clsRpItem
        Dim recRpItem8 As RenbeTix.Support.clsRpItem = New RenbeTix.Support.clsRpItem
        Dim recRpItem9 As RenbeTix.Support.clsRpItem = New RenbeTix.Support.clsRpItem
        Me.chkSubtotal = New System.Windows.Forms.CheckBox
        Me.chkPage = New System.Windows.Forms.CheckBox
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel
        Me.Label1 = New System.Windows.Forms.Label
        Me.lstBreakout = New System.Windows.Forms.ListBox
        Me.btnClear = New System.Windows.Forms.Button
        Me.drp210 = New RenbeTix.Controls.DropBox
        Me.drp29 = New RenbeTix.Controls.DropBox
        Me.drp28 = New RenbeTix.Controls.DropBox
        Me.drp27 = New RenbeTix.Controls.DropBox
        Me.drp26 = New RenbeTix.Controls.DropBox
        Me.drp25 = New RenbeTix.Controls.DropBox
        Me.drp24 = New RenbeTix.Controls.DropBox
        Me.drp23 = New RenbeTix.Controls.DropBox
        Me.drp22 = New RenbeTix.Controls.DropBox
        Me.drp21 = New RenbeTix.Controls.DropBox
        Me.drp20 = New RenbeTix.Controls.DropBox
        Me.drp110 = New RenbeTix.Controls.DropBox
        Me.drp19 = New RenbeTix.Controls.DropBox
        Me.drp18 = New RenbeTix.Controls.DropBox
        Me.drp17 = New RenbeTix.Controls.DropBox
        Me.drp16 = New RenbeTix.Controls.DropBox
        Me.drp15 = New RenbeTix.Controls.DropBox
        Me.drp14 = New RenbeTix.Controls.DropBox
        Me.drp13 = New RenbeTix.Controls.DropBox
        Me.drp12 = New RenbeTix.Controls.DropBox
        Me.drp11 = New RenbeTix.Controls.DropBox
        Me.drp10 = New RenbeTix.Controls.DropBox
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
        Me.nudLines = New System.Windows.Forms.NumericUpDown
        Me.lblColumns = New System.Windows.Forms.Label
        Me.lblLines = New System.Windows.Forms.Label
        Me.lblHeading = New System.Windows.Forms.Label
        Me.btnHelp = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.lblButton = New System.Windows.Forms.Label
        Me.btnOK = New System.Windows.Forms.Button
        Me.lblOther = New System.Windows.Forms.Label
        Me.lblLv = New System.Windows.Forms.Label
        Me.lblDed = New System.Windows.Forms.Label
        Me.lblInc = New System.Windows.Forms.Label
        Me.lstOther = New System.Windows.Forms.ListBox
        Me.lstLv = New System.Windows.Forms.ListBox
        Me.lstDed = New System.Windows.Forms.ListBox
        Me.lstInc = New System.Windows.Forms.ListBox
        Me.lblTitle = New System.Windows.Forms.Label
        CType(Me.nudColumns, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudLines, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'chkSubtotal
        '
        Me.chkSubtotal.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkSubtotal.Location = New System.Drawing.Point(524, 88)
        Me.chkSubtotal.Name = "chkSubtotal"
        Me.chkSubtotal.Size = New System.Drawing.Size(216, 16)
        Me.chkSubtotal.TabIndex = 71
        Me.chkSubtotal.Text = "Include a subtotal for each department."
        '
        'chkPage
        '
        Me.chkPage.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkPage.Location = New System.Drawing.Point(524, 68)
        Me.chkPage.Name = "chkPage"
        Me.chkPage.Size = New System.Drawing.Size(212, 16)
        Me.chkPage.TabIndex = 70
        Me.chkPage.Text = "Print each department on a new page."
        '
        'LinkLabel1
        '
        Me.LinkLabel1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.LinkLabel1.Location = New System.Drawing.Point(388, 88)
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.Size = New System.Drawing.Size(112, 16)
        Me.LinkLabel1.TabIndex = 65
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
        Me.Label1.TabIndex = 63
        Me.Label1.Text = "Breakout by:"
        '
        'lstBreakout
        '
        Me.lstBreakout.Location = New System.Drawing.Point(384, 16)
        Me.lstBreakout.Name = "lstBreakout"
        Me.lstBreakout.SelectionMode = System.Windows.Forms.SelectionMode.None
        Me.lstBreakout.Size = New System.Drawing.Size(120, 69)
        Me.lstBreakout.TabIndex = 64
        Me.lstBreakout.TabStop = False
        '
        'btnClear
        '
        Me.btnClear.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnClear.Location = New System.Drawing.Point(423, 480)
        Me.btnClear.Name = "btnClear"
        Me.btnClear.Size = New System.Drawing.Size(96, 24)
        Me.btnClear.TabIndex = 115
        Me.btnClear.Text = "Clear"
        '
        'drp210
        '
        Me.drp210.AllowDrop = True
        Me.drp210.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.drp210.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.drp210.ColNumber = 10
        Me.drp210.LinNumber = 2
        Me.drp210.Location = New System.Drawing.Point(662, 158)
        Me.drp210.Name = "drp210"
        Me.drp210.ReadOnly = True
        recRpItem.Abbreviation = ""
        recRpItem.ColNumber = 0
        recRpItem.Family = RenbeTix.Support.cEnum.RpItemFamily.None
        recRpItem.Id = 0
        recRpItem.IdItem = 0
        recRpItem.Index = 0
        recRpItem.LinNumber = 0
        recRpItem.RpIdentifier = RenbeTix.Support.cEnum.RpIdentifier.None
        recRpItem.Status = RenbeTix.Support.cEnum.Status.NotSet
        recRpItem.Title = ""
        Me.drp210.RpItem = recRpItem
        Me.drp210.Size = New System.Drawing.Size(62, 20)
        Me.drp210.TabIndex = 105
        Me.drp210.TabStop = False
        Me.drp210.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'drp29
        '
        Me.drp29.AllowDrop = True
        Me.drp29.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.drp29.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.drp29.ColNumber = 9
        Me.drp29.LinNumber = 2
        Me.drp29.Location = New System.Drawing.Point(598, 158)
        Me.drp29.Name = "drp29"
        Me.drp29.ReadOnly = True
        recRpItem1.Abbreviation = ""
        recRpItem1.ColNumber = 0
        recRpItem1.Family = RenbeTix.Support.cEnum.RpItemFamily.None
        recRpItem1.Id = 0
        recRpItem1.IdItem = 0
        recRpItem1.Index = 0
        recRpItem1.LinNumber = 0
        recRpItem1.RpIdentifier = RenbeTix.Support.cEnum.RpIdentifier.None
        recRpItem1.Status = RenbeTix.Support.cEnum.Status.NotSet
        recRpItem1.Title = ""
        Me.drp29.RpItem = recRpItem1
        Me.drp29.Size = New System.Drawing.Size(62, 20)
        Me.drp29.TabIndex = 104
        Me.drp29.TabStop = False
        Me.drp29.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'drp28
        '
        Me.drp28.AllowDrop = True
        Me.drp28.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.drp28.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.drp28.ColNumber = 8
        Me.drp28.LinNumber = 2
        Me.drp28.Location = New System.Drawing.Point(534, 158)
        Me.drp28.Name = "drp28"
        Me.drp28.ReadOnly = True
        recRpItem18.Abbreviation = ""
        recRpItem18.ColNumber = 0
        recRpItem18.Family = RenbeTix.Support.cEnum.RpItemFamily.None
        recRpItem18.Id = 0
        recRpItem18.IdItem = 0
        recRpItem18.Index = 0
        recRpItem18.LinNumber = 0
        recRpItem18.RpIdentifier = RenbeTix.Support.cEnum.RpIdentifier.None
        recRpItem18.Status = RenbeTix.Support.cEnum.Status.NotSet
        recRpItem18.Title = ""
        Me.drp28.RpItem = recRpItem18
        Me.drp28.Size = New System.Drawing.Size(62, 20)
        Me.drp28.TabIndex = 103
        Me.drp28.TabStop = False
        Me.drp28.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'drp27
        '
        Me.drp27.AllowDrop = True
        Me.drp27.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.drp27.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.drp27.ColNumber = 7
        Me.drp27.LinNumber = 2
        Me.drp27.Location = New System.Drawing.Point(470, 158)
        Me.drp27.Name = "drp27"
        Me.drp27.ReadOnly = True
        recRpItem4.Abbreviation = ""
        recRpItem4.ColNumber = 0
        recRpItem4.Family = RenbeTix.Support.cEnum.RpItemFamily.None
        recRpItem4.Id = 0
        recRpItem4.IdItem = 0
        recRpItem4.Index = 0
        recRpItem4.LinNumber = 0
        recRpItem4.RpIdentifier = RenbeTix.Support.cEnum.RpIdentifier.None
        recRpItem4.Status = RenbeTix.Support.cEnum.Status.NotSet
        recRpItem4.Title = ""
        Me.drp27.RpItem = recRpItem4
        Me.drp27.Size = New System.Drawing.Size(62, 20)
        Me.drp27.TabIndex = 102
        Me.drp27.TabStop = False
        Me.drp27.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'drp26
        '
        Me.drp26.AllowDrop = True
        Me.drp26.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.drp26.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.drp26.ColNumber = 6
        Me.drp26.LinNumber = 2
        Me.drp26.Location = New System.Drawing.Point(406, 158)
        Me.drp26.Name = "drp26"
        Me.drp26.ReadOnly = True
        recRpItem5.Abbreviation = ""
        recRpItem5.ColNumber = 0
        recRpItem5.Family = RenbeTix.Support.cEnum.RpItemFamily.None
        recRpItem5.Id = 0
        recRpItem5.IdItem = 0
        recRpItem5.Index = 0
        recRpItem5.LinNumber = 0
        recRpItem5.RpIdentifier = RenbeTix.Support.cEnum.RpIdentifier.None
        recRpItem5.Status = RenbeTix.Support.cEnum.Status.NotSet
        recRpItem5.Title = ""
        Me.drp26.RpItem = recRpItem5
        Me.drp26.Size = New System.Drawing.Size(62, 20)
        Me.drp26.TabIndex = 101
        Me.drp26.TabStop = False
        Me.drp26.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'drp25
        '
        Me.drp25.AllowDrop = True
        Me.drp25.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.drp25.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.drp25.ColNumber = 5
        Me.drp25.LinNumber = 2
        Me.drp25.Location = New System.Drawing.Point(342, 158)
        Me.drp25.Name = "drp25"
        Me.drp25.ReadOnly = True
        recRpItem6.Abbreviation = ""
        recRpItem6.ColNumber = 0
        recRpItem6.Family = RenbeTix.Support.cEnum.RpItemFamily.None
        recRpItem6.Id = 0
        recRpItem6.IdItem = 0
        recRpItem6.Index = 0
        recRpItem6.LinNumber = 0
        recRpItem6.RpIdentifier = RenbeTix.Support.cEnum.RpIdentifier.None
        recRpItem6.Status = RenbeTix.Support.cEnum.Status.NotSet
        recRpItem6.Title = ""
        Me.drp25.RpItem = recRpItem6
        Me.drp25.Size = New System.Drawing.Size(62, 20)
        Me.drp25.TabIndex = 100
        Me.drp25.TabStop = False
        Me.drp25.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'drp24
        '
        Me.drp24.AllowDrop = True
        Me.drp24.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.drp24.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.drp24.ColNumber = 4
        Me.drp24.LinNumber = 2
        Me.drp24.Location = New System.Drawing.Point(278, 158)
        Me.drp24.Name = "drp24"
        Me.drp24.ReadOnly = True
        recRpItem7.Abbreviation = ""
        recRpItem7.ColNumber = 0
        recRpItem7.Family = RenbeTix.Support.cEnum.RpItemFamily.None
        recRpItem7.Id = 0
        recRpItem7.IdItem = 0
        recRpItem7.Index = 0
        recRpItem7.LinNumber = 0
        recRpItem7.RpIdentifier = RenbeTix.Support.cEnum.RpIdentifier.None
        recRpItem7.Status = RenbeTix.Support.cEnum.Status.NotSet
        recRpItem7.Title = ""
        Me.drp24.RpItem = recRpItem7
        Me.drp24.Size = New System.Drawing.Size(62, 20)
        Me.drp24.TabIndex = 99
        Me.drp24.TabStop = False
        Me.drp24.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'drp23
        '
        Me.drp23.AllowDrop = True
        Me.drp23.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.drp23.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.drp23.ColNumber = 3
        Me.drp23.LinNumber = 2
        Me.drp23.Location = New System.Drawing.Point(214, 158)
        Me.drp23.Name = "drp23"
        Me.drp23.ReadOnly = True
        recRpItem2.Abbreviation = ""
        recRpItem2.ColNumber = 0
        recRpItem2.Family = RenbeTix.Support.cEnum.RpItemFamily.None
        recRpItem2.Id = 0
        recRpItem2.IdItem = 0
        recRpItem2.Index = 0
        recRpItem2.LinNumber = 0
        recRpItem2.RpIdentifier = RenbeTix.Support.cEnum.RpIdentifier.None
        recRpItem2.Status = RenbeTix.Support.cEnum.Status.NotSet
        recRpItem2.Title = ""
        Me.drp23.RpItem = recRpItem2
        Me.drp23.Size = New System.Drawing.Size(62, 20)
        Me.drp23.TabIndex = 98
        Me.drp23.TabStop = False
        Me.drp23.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'drp22
        '
        Me.drp22.AllowDrop = True
        Me.drp22.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.drp22.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.drp22.ColNumber = 2
        Me.drp22.LinNumber = 2
        Me.drp22.Location = New System.Drawing.Point(150, 158)
        Me.drp22.Name = "drp22"
        Me.drp22.ReadOnly = True
        recRpItem24.Abbreviation = ""
        recRpItem24.ColNumber = 0
        recRpItem24.Family = RenbeTix.Support.cEnum.RpItemFamily.None
        recRpItem24.Id = 0
        recRpItem24.IdItem = 0
        recRpItem24.Index = 0
        recRpItem24.LinNumber = 0
        recRpItem24.RpIdentifier = RenbeTix.Support.cEnum.RpIdentifier.None
        recRpItem24.Status = RenbeTix.Support.cEnum.Status.NotSet
        recRpItem24.Title = ""
        Me.drp22.RpItem = recRpItem24
        Me.drp22.Size = New System.Drawing.Size(62, 20)
        Me.drp22.TabIndex = 97
        Me.drp22.TabStop = False
        Me.drp22.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'drp21
        '
        Me.drp21.AllowDrop = True
        Me.drp21.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.drp21.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.drp21.ColNumber = 1
        Me.drp21.LinNumber = 2
        Me.drp21.Location = New System.Drawing.Point(86, 158)
        Me.drp21.Name = "drp21"
        Me.drp21.ReadOnly = True
        recRpItem25.Abbreviation = ""
        recRpItem25.ColNumber = 0
        recRpItem25.Family = RenbeTix.Support.cEnum.RpItemFamily.None
        recRpItem25.Id = 0
        recRpItem25.IdItem = 0
        recRpItem25.Index = 0
        recRpItem25.LinNumber = 0
        recRpItem25.RpIdentifier = RenbeTix.Support.cEnum.RpIdentifier.None
        recRpItem25.Status = RenbeTix.Support.cEnum.Status.NotSet
        recRpItem25.Title = ""
        Me.drp21.RpItem = recRpItem25
        Me.drp21.Size = New System.Drawing.Size(62, 20)
        Me.drp21.TabIndex = 96
        Me.drp21.TabStop = False
        Me.drp21.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'drp20
        '
        Me.drp20.AllowDrop = True
        Me.drp20.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.drp20.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.drp20.ColNumber = 0
        Me.drp20.LinNumber = 2
        Me.drp20.Location = New System.Drawing.Point(22, 158)
        Me.drp20.Name = "drp20"
        Me.drp20.ReadOnly = True
        recRpItem3.Abbreviation = ""
        recRpItem3.ColNumber = 0
        recRpItem3.Family = RenbeTix.Support.cEnum.RpItemFamily.None
        recRpItem3.Id = 0
        recRpItem3.IdItem = 0
        recRpItem3.Index = 0
        recRpItem3.LinNumber = 0
        recRpItem3.RpIdentifier = RenbeTix.Support.cEnum.RpIdentifier.None
        recRpItem3.Status = RenbeTix.Support.cEnum.Status.NotSet
        recRpItem3.Title = ""
        Me.drp20.RpItem = recRpItem3
        Me.drp20.Size = New System.Drawing.Size(62, 20)
        Me.drp20.TabIndex = 95
        Me.drp20.TabStop = False
        '
        'drp110
        '
        Me.drp110.AllowDrop = True
        Me.drp110.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.drp110.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.drp110.ColNumber = 10
        Me.drp110.LinNumber = 1
        Me.drp110.Location = New System.Drawing.Point(662, 136)
        Me.drp110.Name = "drp110"
        Me.drp110.ReadOnly = True
        recRpItem10.Abbreviation = ""
        recRpItem10.ColNumber = 0
        recRpItem10.Family = RenbeTix.Support.cEnum.RpItemFamily.None
        recRpItem10.Id = 0
        recRpItem10.IdItem = 0
        recRpItem10.Index = 0
        recRpItem10.LinNumber = 0
        recRpItem10.RpIdentifier = RenbeTix.Support.cEnum.RpIdentifier.None
        recRpItem10.Status = RenbeTix.Support.cEnum.Status.NotSet
        recRpItem10.Title = ""
        Me.drp110.RpItem = recRpItem10
        Me.drp110.Size = New System.Drawing.Size(62, 20)
        Me.drp110.TabIndex = 94
        Me.drp110.TabStop = False
        Me.drp110.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'drp19
        '
        Me.drp19.AllowDrop = True
        Me.drp19.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.drp19.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.drp19.ColNumber = 9
        Me.drp19.LinNumber = 1
        Me.drp19.Location = New System.Drawing.Point(598, 136)
        Me.drp19.Name = "drp19"
        Me.drp19.ReadOnly = True
        recRpItem11.Abbreviation = ""
        recRpItem11.ColNumber = 0
        recRpItem11.Family = RenbeTix.Support.cEnum.RpItemFamily.None
        recRpItem11.Id = 0
        recRpItem11.IdItem = 0
        recRpItem11.Index = 0
        recRpItem11.LinNumber = 0
        recRpItem11.RpIdentifier = RenbeTix.Support.cEnum.RpIdentifier.None
        recRpItem11.Status = RenbeTix.Support.cEnum.Status.NotSet
        recRpItem11.Title = ""
        Me.drp19.RpItem = recRpItem11
        Me.drp19.Size = New System.Drawing.Size(62, 20)
        Me.drp19.TabIndex = 93
        Me.drp19.TabStop = False
        Me.drp19.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'drp18
        '
        Me.drp18.AllowDrop = True
        Me.drp18.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.drp18.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.drp18.ColNumber = 8
        Me.drp18.LinNumber = 1
        Me.drp18.Location = New System.Drawing.Point(534, 136)
        Me.drp18.Name = "drp18"
        Me.drp18.ReadOnly = True
        recRpItem13.Abbreviation = ""
        recRpItem13.ColNumber = 0
        recRpItem13.Family = RenbeTix.Support.cEnum.RpItemFamily.None
        recRpItem13.Id = 0
        recRpItem13.IdItem = 0
        recRpItem13.Index = 0
        recRpItem13.LinNumber = 0
        recRpItem13.RpIdentifier = RenbeTix.Support.cEnum.RpIdentifier.None
        recRpItem13.Status = RenbeTix.Support.cEnum.Status.NotSet
        recRpItem13.Title = ""
        Me.drp18.RpItem = recRpItem13
        Me.drp18.Size = New System.Drawing.Size(62, 20)
        Me.drp18.TabIndex = 92
        Me.drp18.TabStop = False
        Me.drp18.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'drp17
        '
        Me.drp17.AllowDrop = True
        Me.drp17.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.drp17.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.drp17.ColNumber = 7
        Me.drp17.LinNumber = 1
        Me.drp17.Location = New System.Drawing.Point(470, 136)
        Me.drp17.Name = "drp17"
        Me.drp17.ReadOnly = True
        recRpItem19.Abbreviation = ""
        recRpItem19.ColNumber = 0
        recRpItem19.Family = RenbeTix.Support.cEnum.RpItemFamily.None
        recRpItem19.Id = 0
        recRpItem19.IdItem = 0
        recRpItem19.Index = 0
        recRpItem19.LinNumber = 0
        recRpItem19.RpIdentifier = RenbeTix.Support.cEnum.RpIdentifier.None
        recRpItem19.Status = RenbeTix.Support.cEnum.Status.NotSet
        recRpItem19.Title = ""
        Me.drp17.RpItem = recRpItem19
        Me.drp17.Size = New System.Drawing.Size(62, 20)
        Me.drp17.TabIndex = 91
        Me.drp17.TabStop = False
        Me.drp17.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'drp16
        '
        Me.drp16.AllowDrop = True
        Me.drp16.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.drp16.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.drp16.ColNumber = 6
        Me.drp16.LinNumber = 1
        Me.drp16.Location = New System.Drawing.Point(406, 136)
        Me.drp16.Name = "drp16"
        Me.drp16.ReadOnly = True
        recRpItem20.Abbreviation = ""
        recRpItem20.ColNumber = 0
        recRpItem20.Family = RenbeTix.Support.cEnum.RpItemFamily.None
        recRpItem20.Id = 0
        recRpItem20.IdItem = 0
        recRpItem20.Index = 0
        recRpItem20.LinNumber = 0
        recRpItem20.RpIdentifier = RenbeTix.Support.cEnum.RpIdentifier.None
        recRpItem20.Status = RenbeTix.Support.cEnum.Status.NotSet
        recRpItem20.Title = ""
        Me.drp16.RpItem = recRpItem20
        Me.drp16.Size = New System.Drawing.Size(62, 20)
        Me.drp16.TabIndex = 90
        Me.drp16.TabStop = False
        Me.drp16.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'drp15
        '
        Me.drp15.AllowDrop = True
        Me.drp15.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.drp15.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.drp15.ColNumber = 5
        Me.drp15.LinNumber = 1
        Me.drp15.Location = New System.Drawing.Point(342, 136)
        Me.drp15.Name = "drp15"
        Me.drp15.ReadOnly = True
        recRpItem21.Abbreviation = ""
        recRpItem21.ColNumber = 0
        recRpItem21.Family = RenbeTix.Support.cEnum.RpItemFamily.None
        recRpItem21.Id = 0
        recRpItem21.IdItem = 0
        recRpItem21.Index = 0
        recRpItem21.LinNumber = 0
        recRpItem21.RpIdentifier = RenbeTix.Support.cEnum.RpIdentifier.None
        recRpItem21.Status = RenbeTix.Support.cEnum.Status.NotSet
        recRpItem21.Title = ""
        Me.drp15.RpItem = recRpItem21
        Me.drp15.Size = New System.Drawing.Size(62, 20)
        Me.drp15.TabIndex = 89
        Me.drp15.TabStop = False
        Me.drp15.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'drp14
        '
        Me.drp14.AllowDrop = True
        Me.drp14.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.drp14.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.drp14.ColNumber = 4
        Me.drp14.LinNumber = 1
        Me.drp14.Location = New System.Drawing.Point(278, 136)
        Me.drp14.Name = "drp14"
        Me.drp14.ReadOnly = True
        recRpItem12.Abbreviation = ""
        recRpItem12.ColNumber = 0
        recRpItem12.Family = RenbeTix.Support.cEnum.RpItemFamily.None
        recRpItem12.Id = 0
        recRpItem12.IdItem = 0
        recRpItem12.Index = 0
        recRpItem12.LinNumber = 0
        recRpItem12.RpIdentifier = RenbeTix.Support.cEnum.RpIdentifier.None
        recRpItem12.Status = RenbeTix.Support.cEnum.Status.NotSet
        recRpItem12.Title = ""
        Me.drp14.RpItem = recRpItem12
        Me.drp14.Size = New System.Drawing.Size(62, 20)
        Me.drp14.TabIndex = 88
        Me.drp14.TabStop = False
        Me.drp14.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'drp13
        '
        Me.drp13.AllowDrop = True
        Me.drp13.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.drp13.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.drp13.ColNumber = 3
        Me.drp13.LinNumber = 1
        Me.drp13.Location = New System.Drawing.Point(214, 136)
        Me.drp13.Name = "drp13"
        Me.drp13.ReadOnly = True
        recRpItem17.Abbreviation = ""
        recRpItem17.ColNumber = 0
        recRpItem17.Family = RenbeTix.Support.cEnum.RpItemFamily.None
        recRpItem17.Id = 0
        recRpItem17.IdItem = 0
        recRpItem17.Index = 0
        recRpItem17.LinNumber = 0
        recRpItem17.RpIdentifier = RenbeTix.Support.cEnum.RpIdentifier.None
        recRpItem17.Status = RenbeTix.Support.cEnum.Status.NotSet
        recRpItem17.Title = ""
        Me.drp13.RpItem = recRpItem17
        Me.drp13.Size = New System.Drawing.Size(62, 20)
        Me.drp13.TabIndex = 87
        Me.drp13.TabStop = False
        Me.drp13.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'drp12
        '
        Me.drp12.AllowDrop = True
        Me.drp12.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.drp12.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.drp12.ColNumber = 2
        Me.drp12.LinNumber = 1
        Me.drp12.Location = New System.Drawing.Point(150, 136)
        Me.drp12.Name = "drp12"
        Me.drp12.ReadOnly = True
        recRpItem15.Abbreviation = ""
        recRpItem15.ColNumber = 0
        recRpItem15.Family = RenbeTix.Support.cEnum.RpItemFamily.None
        recRpItem15.Id = 0
        recRpItem15.IdItem = 0
        recRpItem15.Index = 0
        recRpItem15.LinNumber = 0
        recRpItem15.RpIdentifier = RenbeTix.Support.cEnum.RpIdentifier.None
        recRpItem15.Status = RenbeTix.Support.cEnum.Status.NotSet
        recRpItem15.Title = ""
        Me.drp12.RpItem = recRpItem15
        Me.drp12.Size = New System.Drawing.Size(62, 20)
        Me.drp12.TabIndex = 86
        Me.drp12.TabStop = False
        Me.drp12.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'drp11
        '
        Me.drp11.AllowDrop = True
        Me.drp11.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.drp11.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.drp11.ColNumber = 1
        Me.drp11.LinNumber = 1
        Me.drp11.Location = New System.Drawing.Point(86, 136)
        Me.drp11.Name = "drp11"
        Me.drp11.ReadOnly = True
        recRpItem9.Abbreviation = ""
        recRpItem9.ColNumber = 0
        recRpItem9.Family = RenbeTix.Support.cEnum.RpItemFamily.None
        recRpItem9.Id = 0
        recRpItem9.IdItem = 0
        recRpItem9.Index = 0
        recRpItem9.LinNumber = 0
        recRpItem9.RpIdentifier = RenbeTix.Support.cEnum.RpIdentifier.None
        recRpItem9.Status = RenbeTix.Support.cEnum.Status.NotSet
        recRpItem9.Title = ""
        Me.drp11.RpItem = recRpItem9
        Me.drp11.Size = New System.Drawing.Size(62, 20)
        Me.drp11.TabIndex = 85
        Me.drp11.TabStop = False
        Me.drp11.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'drp10
        '
        Me.drp10.AllowDrop = True
        Me.drp10.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.drp10.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.drp10.ColNumber = 0
        Me.drp10.LinNumber = 1
        Me.drp10.Location = New System.Drawing.Point(22, 136)
        Me.drp10.Name = "drp10"
        Me.drp10.ReadOnly = True
        recRpItem22.Abbreviation = ""
        recRpItem22.ColNumber = 0
        recRpItem22.Family = RenbeTix.Support.cEnum.RpItemFamily.None
        recRpItem22.Id = 0
        recRpItem22.IdItem = 0
        recRpItem22.Index = 0
        recRpItem22.LinNumber = 0
        recRpItem22.RpIdentifier = RenbeTix.Support.cEnum.RpIdentifier.None
        recRpItem22.Status = RenbeTix.Support.cEnum.Status.NotSet
        recRpItem22.Title = ""
        Me.drp10.RpItem = recRpItem22
        Me.drp10.Size = New System.Drawing.Size(62, 20)
        Me.drp10.TabIndex = 84
        Me.drp10.TabStop = False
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
        recRpItem23.Abbreviation = ""
        recRpItem23.ColNumber = 0
        recRpItem23.Family = RenbeTix.Support.cEnum.RpItemFamily.None
        recRpItem23.Id = 0
        recRpItem23.IdItem = 0
        recRpItem23.Index = 0
        recRpItem23.LinNumber = 0
        recRpItem23.RpIdentifier = RenbeTix.Support.cEnum.RpIdentifier.None
        recRpItem23.Status = RenbeTix.Support.cEnum.Status.NotSet
        recRpItem23.Title = ""
        Me.drp010.RpItem = recRpItem23
        Me.drp010.Size = New System.Drawing.Size(62, 20)
        Me.drp010.TabIndex = 83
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
        recRpItem8.Abbreviation = ""
        recRpItem8.ColNumber = 0
        recRpItem8.Family = RenbeTix.Support.cEnum.RpItemFamily.None
        recRpItem8.Id = 0
        recRpItem8.IdItem = 0
        recRpItem8.Index = 0
        recRpItem8.LinNumber = 0
        recRpItem8.RpIdentifier = RenbeTix.Support.cEnum.RpIdentifier.None
        recRpItem8.Status = RenbeTix.Support.cEnum.Status.NotSet
        recRpItem8.Title = ""
        Me.drp09.RpItem = recRpItem8
        Me.drp09.Size = New System.Drawing.Size(62, 20)
        Me.drp09.TabIndex = 82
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
        recRpItem14.Abbreviation = ""
        recRpItem14.ColNumber = 0
        recRpItem14.Family = RenbeTix.Support.cEnum.RpItemFamily.None
        recRpItem14.Id = 0
        recRpItem14.IdItem = 0
        recRpItem14.Index = 0
        recRpItem14.LinNumber = 0
        recRpItem14.RpIdentifier = RenbeTix.Support.cEnum.RpIdentifier.None
        recRpItem14.Status = RenbeTix.Support.cEnum.Status.NotSet
        recRpItem14.Title = ""
        Me.drp08.RpItem = recRpItem14
        Me.drp08.Size = New System.Drawing.Size(62, 20)
        Me.drp08.TabIndex = 81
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
        recRpItem16.Abbreviation = ""
        recRpItem16.ColNumber = 0
        recRpItem16.Family = RenbeTix.Support.cEnum.RpItemFamily.None
        recRpItem16.Id = 0
        recRpItem16.IdItem = 0
        recRpItem16.Index = 0
        recRpItem16.LinNumber = 0
        recRpItem16.RpIdentifier = RenbeTix.Support.cEnum.RpIdentifier.None
        recRpItem16.Status = RenbeTix.Support.cEnum.Status.NotSet
        recRpItem16.Title = ""
        Me.drp07.RpItem = recRpItem16
        Me.drp07.Size = New System.Drawing.Size(62, 20)
        Me.drp07.TabIndex = 80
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
        recRpItem26.Abbreviation = ""
        recRpItem26.ColNumber = 0
        recRpItem26.Family = RenbeTix.Support.cEnum.RpItemFamily.None
        recRpItem26.Id = 0
        recRpItem26.IdItem = 0
        recRpItem26.Index = 0
        recRpItem26.LinNumber = 0
        recRpItem26.RpIdentifier = RenbeTix.Support.cEnum.RpIdentifier.None
        recRpItem26.Status = RenbeTix.Support.cEnum.Status.NotSet
        recRpItem26.Title = ""
        Me.drp06.RpItem = recRpItem26
        Me.drp06.Size = New System.Drawing.Size(62, 20)
        Me.drp06.TabIndex = 79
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
        recRpItem27.Abbreviation = ""
        recRpItem27.ColNumber = 0
        recRpItem27.Family = RenbeTix.Support.cEnum.RpItemFamily.None
        recRpItem27.Id = 0
        recRpItem27.IdItem = 0
        recRpItem27.Index = 0
        recRpItem27.LinNumber = 0
        recRpItem27.RpIdentifier = RenbeTix.Support.cEnum.RpIdentifier.None
        recRpItem27.Status = RenbeTix.Support.cEnum.Status.NotSet
        recRpItem27.Title = ""
        Me.drp05.RpItem = recRpItem27
        Me.drp05.Size = New System.Drawing.Size(62, 20)
        Me.drp05.TabIndex = 78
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
        recRpItem28.Abbreviation = ""
        recRpItem28.ColNumber = 0
        recRpItem28.Family = RenbeTix.Support.cEnum.RpItemFamily.None
        recRpItem28.Id = 0
        recRpItem28.IdItem = 0
        recRpItem28.Index = 0
        recRpItem28.LinNumber = 0
        recRpItem28.RpIdentifier = RenbeTix.Support.cEnum.RpIdentifier.None
        recRpItem28.Status = RenbeTix.Support.cEnum.Status.NotSet
        recRpItem28.Title = ""
        Me.drp04.RpItem = recRpItem28
        Me.drp04.Size = New System.Drawing.Size(62, 20)
        Me.drp04.TabIndex = 77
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
        recRpItem29.Abbreviation = ""
        recRpItem29.ColNumber = 0
        recRpItem29.Family = RenbeTix.Support.cEnum.RpItemFamily.None
        recRpItem29.Id = 0
        recRpItem29.IdItem = 0
        recRpItem29.Index = 0
        recRpItem29.LinNumber = 0
        recRpItem29.RpIdentifier = RenbeTix.Support.cEnum.RpIdentifier.None
        recRpItem29.Status = RenbeTix.Support.cEnum.Status.NotSet
        recRpItem29.Title = ""
        Me.drp03.RpItem = recRpItem29
        Me.drp03.Size = New System.Drawing.Size(62, 20)
        Me.drp03.TabIndex = 76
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
        recRpItem30.Abbreviation = ""
        recRpItem30.ColNumber = 0
        recRpItem30.Family = RenbeTix.Support.cEnum.RpItemFamily.None
        recRpItem30.Id = 0
        recRpItem30.IdItem = 0
        recRpItem30.Index = 0
        recRpItem30.LinNumber = 0
        recRpItem30.RpIdentifier = RenbeTix.Support.cEnum.RpIdentifier.None
        recRpItem30.Status = RenbeTix.Support.cEnum.Status.NotSet
        recRpItem30.Title = ""
        Me.drp02.RpItem = recRpItem30
        Me.drp02.Size = New System.Drawing.Size(62, 20)
        Me.drp02.TabIndex = 75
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
        recRpItem31.Abbreviation = ""
        recRpItem31.ColNumber = 0
        recRpItem31.Family = RenbeTix.Support.cEnum.RpItemFamily.None
        recRpItem31.Id = 0
        recRpItem31.IdItem = 0
        recRpItem31.Index = 0
        recRpItem31.LinNumber = 0
        recRpItem31.RpIdentifier = RenbeTix.Support.cEnum.RpIdentifier.None
        recRpItem31.Status = RenbeTix.Support.cEnum.Status.NotSet
        recRpItem31.Title = ""
        Me.drp01.RpItem = recRpItem31
        Me.drp01.Size = New System.Drawing.Size(62, 20)
        Me.drp01.TabIndex = 74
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
        recRpItem32.Abbreviation = ""
        recRpItem32.ColNumber = 0
        recRpItem32.Family = RenbeTix.Support.cEnum.RpItemFamily.None
        recRpItem32.Id = 0
        recRpItem32.IdItem = 0
        recRpItem32.Index = 0
        recRpItem32.LinNumber = 0
        recRpItem32.RpIdentifier = RenbeTix.Support.cEnum.RpIdentifier.None
        recRpItem32.Status = RenbeTix.Support.cEnum.Status.NotSet
        recRpItem32.Title = ""
        Me.drp00.RpItem = recRpItem32
        Me.drp00.Size = New System.Drawing.Size(62, 20)
        Me.drp00.TabIndex = 73
        Me.drp00.TabStop = False
        '
        'txtButton
        '
        Me.txtButton.Location = New System.Drawing.Point(104, 44)
        Me.txtButton.MaxLength = 12
        Me.txtButton.Name = "txtButton"
        Me.txtButton.Size = New System.Drawing.Size(92, 20)
        Me.txtButton.TabIndex = 62
        '
        'txtTitle
        '
        Me.txtTitle.Location = New System.Drawing.Point(104, 16)
        Me.txtTitle.MaxLength = 30
        Me.txtTitle.Name = "txtTitle"
        Me.txtTitle.Size = New System.Drawing.Size(188, 20)
        Me.txtTitle.TabIndex = 60
        '
        'nudColumns
        '
        Me.nudColumns.Location = New System.Drawing.Point(646, 40)
        Me.nudColumns.Maximum = New Decimal(New Integer() {11, 0, 0, 0})
        Me.nudColumns.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudColumns.Name = "nudColumns"
        Me.nudColumns.Size = New System.Drawing.Size(48, 20)
        Me.nudColumns.TabIndex = 69
        Me.nudColumns.Value = New Decimal(New Integer() {2, 0, 0, 0})
        '
        'nudLines
        '
        Me.nudLines.Location = New System.Drawing.Point(646, 16)
        Me.nudLines.Maximum = New Decimal(New Integer() {3, 0, 0, 0})
        Me.nudLines.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudLines.Name = "nudLines"
        Me.nudLines.Size = New System.Drawing.Size(48, 20)
        Me.nudLines.TabIndex = 67
        Me.nudLines.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'lblColumns
        '
        Me.lblColumns.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblColumns.Location = New System.Drawing.Point(542, 44)
        Me.lblColumns.Name = "lblColumns"
        Me.lblColumns.Size = New System.Drawing.Size(100, 16)
        Me.lblColumns.TabIndex = 68
        Me.lblColumns.Text = "Columns Per Page:"
        '
        'lblLines
        '
        Me.lblLines.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblLines.Location = New System.Drawing.Point(542, 20)
        Me.lblLines.Name = "lblLines"
        Me.lblLines.Size = New System.Drawing.Size(100, 16)
        Me.lblLines.TabIndex = 66
        Me.lblLines.Text = "Lines Per Row:"
        '
        'lblHeading
        '
        Me.lblHeading.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblHeading.Location = New System.Drawing.Point(22, 98)
        Me.lblHeading.Name = "lblHeading"
        Me.lblHeading.Size = New System.Drawing.Size(108, 14)
        Me.lblHeading.TabIndex = 72
        Me.lblHeading.Text = "Column Headings:"
        '
        'btnHelp
        '
        Me.btnHelp.CausesValidation = False
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnHelp.Location = New System.Drawing.Point(631, 480)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(96, 24)
        Me.btnHelp.TabIndex = 117
        Me.btnHelp.Text = "Help"
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(527, 480)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(96, 24)
        Me.btnCancel.TabIndex = 116
        Me.btnCancel.Text = "Cancel"
        '
        'lblButton
        '
        Me.lblButton.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblButton.Location = New System.Drawing.Point(16, 48)
        Me.lblButton.Name = "lblButton"
        Me.lblButton.Size = New System.Drawing.Size(84, 16)
        Me.lblButton.TabIndex = 61
        Me.lblButton.Text = "Button Caption:"
        '
        'btnOK
        '
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOK.Location = New System.Drawing.Point(319, 480)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(96, 24)
        Me.btnOK.TabIndex = 114
        Me.btnOK.Text = "OK"
        '
        'lblOther
        '
        Me.lblOther.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblOther.Location = New System.Drawing.Point(502, 328)
        Me.lblOther.Name = "lblOther"
        Me.lblOther.Size = New System.Drawing.Size(204, 16)
        Me.lblOther.TabIndex = 112
        Me.lblOther.Text = "Other:"
        '
        'lblLv
        '
        Me.lblLv.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblLv.Location = New System.Drawing.Point(502, 184)
        Me.lblLv.Name = "lblLv"
        Me.lblLv.Size = New System.Drawing.Size(200, 16)
        Me.lblLv.TabIndex = 110
        Me.lblLv.Text = "Leave:"
        '
        'lblDed
        '
        Me.lblDed.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblDed.Location = New System.Drawing.Point(262, 184)
        Me.lblDed.Name = "lblDed"
        Me.lblDed.Size = New System.Drawing.Size(200, 16)
        Me.lblDed.TabIndex = 108
        Me.lblDed.Text = "Taxes and Deductions:"
        '
        'lblInc
        '
        Me.lblInc.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblInc.Location = New System.Drawing.Point(22, 184)
        Me.lblInc.Name = "lblInc"
        Me.lblInc.Size = New System.Drawing.Size(204, 16)
        Me.lblInc.TabIndex = 106
        Me.lblInc.Text = "Incomes:"
        '
        'lstOther
        '
        Me.lstOther.Location = New System.Drawing.Point(498, 344)
        Me.lstOther.Name = "lstOther"
        Me.lstOther.Size = New System.Drawing.Size(228, 121)
        Me.lstOther.TabIndex = 113
        '
        'lstLv
        '
        Me.lstLv.Location = New System.Drawing.Point(498, 200)
        Me.lstLv.Name = "lstLv"
        Me.lstLv.Size = New System.Drawing.Size(228, 121)
        Me.lstLv.TabIndex = 111
        '
        'lstDed
        '
        Me.lstDed.Location = New System.Drawing.Point(258, 200)
        Me.lstDed.Name = "lstDed"
        Me.lstDed.Size = New System.Drawing.Size(228, 264)
        Me.lstDed.TabIndex = 109
        '
        'lstInc
        '
        Me.lstInc.Location = New System.Drawing.Point(18, 200)
        Me.lstInc.Name = "lstInc"
        Me.lstInc.Size = New System.Drawing.Size(228, 264)
        Me.lstInc.TabIndex = 107
        '
        'lblTitle
        '
        Me.lblTitle.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblTitle.Location = New System.Drawing.Point(16, 20)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(83, 16)
        Me.lblTitle.TabIndex = 59
        Me.lblTitle.Text = "Report Title:"
        '
        'frmRxDP_Department_Setup
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(746, 516)
        Me.Controls.Add(Me.chkSubtotal)
        Me.Controls.Add(Me.chkPage)
        Me.Controls.Add(Me.LinkLabel1)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lstBreakout)
        Me.Controls.Add(Me.btnClear)
        Me.Controls.Add(Me.drp210)
        Me.Controls.Add(Me.drp29)
        Me.Controls.Add(Me.drp28)
        Me.Controls.Add(Me.drp27)
        Me.Controls.Add(Me.drp26)
        Me.Controls.Add(Me.drp25)
        Me.Controls.Add(Me.drp24)
        Me.Controls.Add(Me.drp23)
        Me.Controls.Add(Me.drp22)
        Me.Controls.Add(Me.drp21)
        Me.Controls.Add(Me.drp20)
        Me.Controls.Add(Me.drp110)
        Me.Controls.Add(Me.drp19)
        Me.Controls.Add(Me.drp18)
        Me.Controls.Add(Me.drp17)
        Me.Controls.Add(Me.drp16)
        Me.Controls.Add(Me.drp15)
        Me.Controls.Add(Me.drp14)
        Me.Controls.Add(Me.drp13)
        Me.Controls.Add(Me.drp12)
        Me.Controls.Add(Me.drp11)
        Me.Controls.Add(Me.drp10)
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
        Me.Controls.Add(Me.nudLines)
        Me.Controls.Add(Me.lblColumns)
        Me.Controls.Add(Me.lblLines)
        Me.Controls.Add(Me.lblHeading)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.lblButton)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.lblOther)
        Me.Controls.Add(Me.lblLv)
        Me.Controls.Add(Me.lblDed)
        Me.Controls.Add(Me.lblInc)
        Me.Controls.Add(Me.lstOther)
        Me.Controls.Add(Me.lstLv)
        Me.Controls.Add(Me.lstDed)
        Me.Controls.Add(Me.lstInc)
        Me.Controls.Add(Me.lblTitle)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmRxDP_Department_Setup"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = " Department / Job Costing Report Setup"
        CType(Me.nudColumns, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudLines, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents chkSubtotal As System.Windows.Forms.CheckBox
    Friend WithEvents chkPage As System.Windows.Forms.CheckBox
    Friend WithEvents LinkLabel1 As System.Windows.Forms.LinkLabel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lstBreakout As System.Windows.Forms.ListBox
    Friend WithEvents btnClear As System.Windows.Forms.Button
    Friend WithEvents drp210 As RenbeTix.Controls.DropBox
    Friend WithEvents drp29 As RenbeTix.Controls.DropBox
    Friend WithEvents drp28 As RenbeTix.Controls.DropBox
    Friend WithEvents drp27 As RenbeTix.Controls.DropBox
    Friend WithEvents drp26 As RenbeTix.Controls.DropBox
    Friend WithEvents drp25 As RenbeTix.Controls.DropBox
    Friend WithEvents drp24 As RenbeTix.Controls.DropBox
    Friend WithEvents drp23 As RenbeTix.Controls.DropBox
    Friend WithEvents drp22 As RenbeTix.Controls.DropBox
    Friend WithEvents drp21 As RenbeTix.Controls.DropBox
    Friend WithEvents drp20 As RenbeTix.Controls.DropBox
    Friend WithEvents drp110 As RenbeTix.Controls.DropBox
    Friend WithEvents drp19 As RenbeTix.Controls.DropBox
    Friend WithEvents drp18 As RenbeTix.Controls.DropBox
    Friend WithEvents drp17 As RenbeTix.Controls.DropBox
    Friend WithEvents drp16 As RenbeTix.Controls.DropBox
    Friend WithEvents drp15 As RenbeTix.Controls.DropBox
    Friend WithEvents drp14 As RenbeTix.Controls.DropBox
    Friend WithEvents drp13 As RenbeTix.Controls.DropBox
    Friend WithEvents drp12 As RenbeTix.Controls.DropBox
    Friend WithEvents drp11 As RenbeTix.Controls.DropBox
    Friend WithEvents drp10 As RenbeTix.Controls.DropBox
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
    Friend WithEvents nudLines As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblColumns As System.Windows.Forms.Label
    Friend WithEvents lblLines As System.Windows.Forms.Label
    Friend WithEvents lblHeading As System.Windows.Forms.Label
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents lblButton As System.Windows.Forms.Label
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents lblOther As System.Windows.Forms.Label
    Friend WithEvents lblLv As System.Windows.Forms.Label
    Friend WithEvents lblDed As System.Windows.Forms.Label
    Friend WithEvents lblInc As System.Windows.Forms.Label
    Friend WithEvents lstOther As System.Windows.Forms.ListBox
    Friend WithEvents lstLv As System.Windows.Forms.ListBox
    Friend WithEvents lstDed As System.Windows.Forms.ListBox
    Friend WithEvents lstInc As System.Windows.Forms.ListBox
    Friend WithEvents lblTitle As System.Windows.Forms.Label
End Class
End Namespace
