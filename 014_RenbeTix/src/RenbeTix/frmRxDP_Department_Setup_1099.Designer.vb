Namespace RenbeTix
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRxDP_Department_Setup_1099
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
        Dim ClsRpItem1 As clsRpItem = New clsRpItem()
        Dim ClsRpItem2 As clsRpItem = New clsRpItem()
        Dim ClsRpItem3 As clsRpItem = New clsRpItem()
        Dim ClsRpItem4 As clsRpItem = New clsRpItem()
        Dim ClsRpItem5 As clsRpItem = New clsRpItem()
        Dim ClsRpItem6 As clsRpItem = New clsRpItem()
        Dim ClsRpItem7 As clsRpItem = New clsRpItem()
        Dim ClsRpItem8 As clsRpItem = New clsRpItem()
        Dim ClsRpItem9 As clsRpItem = New clsRpItem()
        Dim ClsRpItem10 As clsRpItem = New clsRpItem()
        Dim ClsRpItem11 As clsRpItem = New clsRpItem()
        Dim ClsRpItem12 As clsRpItem = New clsRpItem()
        Dim ClsRpItem13 As clsRpItem = New clsRpItem()
        Dim ClsRpItem14 As clsRpItem = New clsRpItem()
        Dim ClsRpItem15 As clsRpItem = New clsRpItem()
        Dim ClsRpItem16 As clsRpItem = New clsRpItem()
        Dim ClsRpItem17 As clsRpItem = New clsRpItem()
        Dim ClsRpItem18 As clsRpItem = New clsRpItem()
        Dim ClsRpItem19 As clsRpItem = New clsRpItem()
        Dim ClsRpItem20 As clsRpItem = New clsRpItem()
        Dim ClsRpItem21 As clsRpItem = New clsRpItem()
        Dim ClsRpItem22 As clsRpItem = New clsRpItem()
        Dim ClsRpItem23 As clsRpItem = New clsRpItem()
        Dim ClsRpItem24 As clsRpItem = New clsRpItem()
        Dim ClsRpItem25 As clsRpItem = New clsRpItem()
        Dim ClsRpItem26 As clsRpItem = New clsRpItem()
        Dim ClsRpItem27 As clsRpItem = New clsRpItem()
        Dim ClsRpItem28 As clsRpItem = New clsRpItem()
        Dim ClsRpItem29 As clsRpItem = New clsRpItem()
        Dim ClsRpItem30 As clsRpItem = New clsRpItem()
        Dim ClsRpItem31 As clsRpItem = New clsRpItem()
        Dim ClsRpItem32 As clsRpItem = New clsRpItem()
        Dim ClsRpItem33 As clsRpItem = New clsRpItem()
        Me.btnClear = New System.Windows.Forms.Button()
        Me.btnHelp = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.lblOther = New System.Windows.Forms.Label()
        Me.lblBox = New System.Windows.Forms.Label()
        Me.lblTax = New System.Windows.Forms.Label()
        Me.lblCmp = New System.Windows.Forms.Label()
        Me.lstOther = New System.Windows.Forms.ListBox()
        Me.lstBox = New System.Windows.Forms.ListBox()
        Me.lstTax = New System.Windows.Forms.ListBox()
        Me.lstCmp = New System.Windows.Forms.ListBox()
        Me.drp210 = New RenbeTix.Controls.DropBox()
        Me.drp29 = New RenbeTix.Controls.DropBox()
        Me.drp28 = New RenbeTix.Controls.DropBox()
        Me.drp27 = New RenbeTix.Controls.DropBox()
        Me.drp26 = New RenbeTix.Controls.DropBox()
        Me.drp25 = New RenbeTix.Controls.DropBox()
        Me.drp24 = New RenbeTix.Controls.DropBox()
        Me.drp23 = New RenbeTix.Controls.DropBox()
        Me.drp22 = New RenbeTix.Controls.DropBox()
        Me.drp21 = New RenbeTix.Controls.DropBox()
        Me.drp20 = New RenbeTix.Controls.DropBox()
        Me.drp110 = New RenbeTix.Controls.DropBox()
        Me.drp19 = New RenbeTix.Controls.DropBox()
        Me.drp18 = New RenbeTix.Controls.DropBox()
        Me.drp17 = New RenbeTix.Controls.DropBox()
        Me.drp16 = New RenbeTix.Controls.DropBox()
        Me.drp15 = New RenbeTix.Controls.DropBox()
        Me.drp14 = New RenbeTix.Controls.DropBox()
        Me.drp13 = New RenbeTix.Controls.DropBox()
        Me.drp12 = New RenbeTix.Controls.DropBox()
        Me.drp11 = New RenbeTix.Controls.DropBox()
        Me.drp10 = New RenbeTix.Controls.DropBox()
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
        Me.drp00 = New RenbeTix.Controls.DropBox()
        Me.lblHeading = New System.Windows.Forms.Label()
        Me.chkPage = New System.Windows.Forms.CheckBox()
        Me.nudColumns = New System.Windows.Forms.NumericUpDown()
        Me.nudLines = New System.Windows.Forms.NumericUpDown()
        Me.lblColumns = New System.Windows.Forms.Label()
        Me.lblLines = New System.Windows.Forms.Label()
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lstBreakout = New System.Windows.Forms.ListBox()
        Me.txtButton = New System.Windows.Forms.TextBox()
        Me.txtTitle = New System.Windows.Forms.TextBox()
        Me.lblButton = New System.Windows.Forms.Label()
        Me.lblTitle = New System.Windows.Forms.Label()
        CType(Me.nudColumns, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudLines, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnClear
        '
        Me.btnClear.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnClear.Location = New System.Drawing.Point(420, 480)
        Me.btnClear.Name = "btnClear"
        Me.btnClear.Size = New System.Drawing.Size(96, 24)
        Me.btnClear.TabIndex = 59
        Me.btnClear.Text = "Clear"
        '
        'btnHelp
        '
        Me.btnHelp.CausesValidation = False
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnHelp.Location = New System.Drawing.Point(628, 480)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(96, 24)
        Me.btnHelp.TabIndex = 61
        Me.btnHelp.Text = "Help"
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(524, 480)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(96, 24)
        Me.btnCancel.TabIndex = 60
        Me.btnCancel.Text = "Cancel"
        '
        'btnOK
        '
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOK.Location = New System.Drawing.Point(316, 480)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(96, 24)
        Me.btnOK.TabIndex = 58
        Me.btnOK.Text = "OK"
        '
        'lblOther
        '
        Me.lblOther.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblOther.Location = New System.Drawing.Point(500, 328)
        Me.lblOther.Name = "lblOther"
        Me.lblOther.Size = New System.Drawing.Size(204, 16)
        Me.lblOther.TabIndex = 68
        Me.lblOther.Text = "Other:"
        '
        'lblBox
        '
        Me.lblBox.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblBox.Location = New System.Drawing.Point(260, 184)
        Me.lblBox.Name = "lblBox"
        Me.lblBox.Size = New System.Drawing.Size(200, 16)
        Me.lblBox.TabIndex = 64
        Me.lblBox.Text = "Form 1099 Box:"
        '
        'lblTax
        '
        Me.lblTax.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblTax.Location = New System.Drawing.Point(500, 184)
        Me.lblTax.Name = "lblTax"
        Me.lblTax.Size = New System.Drawing.Size(200, 16)
        Me.lblTax.TabIndex = 66
        Me.lblTax.Text = "Taxes and Deductions:"
        '
        'lblCmp
        '
        Me.lblCmp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblCmp.Location = New System.Drawing.Point(20, 184)
        Me.lblCmp.Name = "lblCmp"
        Me.lblCmp.Size = New System.Drawing.Size(204, 16)
        Me.lblCmp.TabIndex = 62
        Me.lblCmp.Text = "Compensations:"
        '
        'lstOther
        '
        Me.lstOther.Location = New System.Drawing.Point(496, 344)
        Me.lstOther.Name = "lstOther"
        Me.lstOther.Size = New System.Drawing.Size(228, 121)
        Me.lstOther.TabIndex = 69
        '
        'lstBox
        '
        Me.lstBox.Location = New System.Drawing.Point(256, 200)
        Me.lstBox.Name = "lstBox"
        Me.lstBox.Size = New System.Drawing.Size(228, 264)
        Me.lstBox.TabIndex = 65
        '
        'lstTax
        '
        Me.lstTax.Location = New System.Drawing.Point(496, 200)
        Me.lstTax.Name = "lstTax"
        Me.lstTax.Size = New System.Drawing.Size(228, 121)
        Me.lstTax.TabIndex = 67
        '
        'lstCmp
        '
        Me.lstCmp.Location = New System.Drawing.Point(16, 200)
        Me.lstCmp.Name = "lstCmp"
        Me.lstCmp.Size = New System.Drawing.Size(228, 264)
        Me.lstCmp.TabIndex = 63
        '
        'drp210
        '
        Me.drp210.AllowDrop = True
        Me.drp210.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.drp210.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.drp210.ColNumber = 10
        Me.drp210.LinNumber = 2
        Me.drp210.Location = New System.Drawing.Point(660, 160)
        Me.drp210.Name = "drp210"
        Me.drp210.ReadOnly = True
        ClsRpItem1.Abbreviation = ""
        ClsRpItem1.ColNumber = 0
        ClsRpItem1.Family = RenbeTix.Support.cEnum.RpItemFamily.None
        ClsRpItem1.Id = 0
        ClsRpItem1.IdItem = 0
        ClsRpItem1.Index = 0
        ClsRpItem1.LinNumber = 0
        ClsRpItem1.RpIdentifier = RenbeTix.Support.cEnum.RpIdentifier.None
        ClsRpItem1.Status = RenbeTix.Support.cEnum.Status.Unassigned
        ClsRpItem1.Title = ""
        Me.drp210.RpItem = ClsRpItem1
        Me.drp210.Size = New System.Drawing.Size(62, 20)
        Me.drp210.TabIndex = 103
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
        Me.drp29.Location = New System.Drawing.Point(596, 160)
        Me.drp29.Name = "drp29"
        Me.drp29.ReadOnly = True
        ClsRpItem2.Abbreviation = ""
        ClsRpItem2.ColNumber = 0
        ClsRpItem2.Family = RenbeTix.Support.cEnum.RpItemFamily.None
        ClsRpItem2.Id = 0
        ClsRpItem2.IdItem = 0
        ClsRpItem2.Index = 0
        ClsRpItem2.LinNumber = 0
        ClsRpItem2.RpIdentifier = RenbeTix.Support.cEnum.RpIdentifier.None
        ClsRpItem2.Status = RenbeTix.Support.cEnum.Status.Unassigned
        ClsRpItem2.Title = ""
        Me.drp29.RpItem = ClsRpItem2
        Me.drp29.Size = New System.Drawing.Size(62, 20)
        Me.drp29.TabIndex = 102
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
        Me.drp28.Location = New System.Drawing.Point(532, 160)
        Me.drp28.Name = "drp28"
        Me.drp28.ReadOnly = True
        ClsRpItem3.Abbreviation = ""
        ClsRpItem3.ColNumber = 0
        ClsRpItem3.Family = RenbeTix.Support.cEnum.RpItemFamily.None
        ClsRpItem3.Id = 0
        ClsRpItem3.IdItem = 0
        ClsRpItem3.Index = 0
        ClsRpItem3.LinNumber = 0
        ClsRpItem3.RpIdentifier = RenbeTix.Support.cEnum.RpIdentifier.None
        ClsRpItem3.Status = RenbeTix.Support.cEnum.Status.Unassigned
        ClsRpItem3.Title = ""
        Me.drp28.RpItem = ClsRpItem3
        Me.drp28.Size = New System.Drawing.Size(62, 20)
        Me.drp28.TabIndex = 101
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
        Me.drp27.Location = New System.Drawing.Point(468, 160)
        Me.drp27.Name = "drp27"
        Me.drp27.ReadOnly = True
        ClsRpItem4.Abbreviation = ""
        ClsRpItem4.ColNumber = 0
        ClsRpItem4.Family = RenbeTix.Support.cEnum.RpItemFamily.None
        ClsRpItem4.Id = 0
        ClsRpItem4.IdItem = 0
        ClsRpItem4.Index = 0
        ClsRpItem4.LinNumber = 0
        ClsRpItem4.RpIdentifier = RenbeTix.Support.cEnum.RpIdentifier.None
        ClsRpItem4.Status = RenbeTix.Support.cEnum.Status.Unassigned
        ClsRpItem4.Title = ""
        Me.drp27.RpItem = ClsRpItem4
        Me.drp27.Size = New System.Drawing.Size(62, 20)
        Me.drp27.TabIndex = 100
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
        Me.drp26.Location = New System.Drawing.Point(404, 160)
        Me.drp26.Name = "drp26"
        Me.drp26.ReadOnly = True
        ClsRpItem5.Abbreviation = ""
        ClsRpItem5.ColNumber = 0
        ClsRpItem5.Family = RenbeTix.Support.cEnum.RpItemFamily.None
        ClsRpItem5.Id = 0
        ClsRpItem5.IdItem = 0
        ClsRpItem5.Index = 0
        ClsRpItem5.LinNumber = 0
        ClsRpItem5.RpIdentifier = RenbeTix.Support.cEnum.RpIdentifier.None
        ClsRpItem5.Status = RenbeTix.Support.cEnum.Status.Unassigned
        ClsRpItem5.Title = ""
        Me.drp26.RpItem = ClsRpItem5
        Me.drp26.Size = New System.Drawing.Size(62, 20)
        Me.drp26.TabIndex = 99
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
        Me.drp25.Location = New System.Drawing.Point(340, 160)
        Me.drp25.Name = "drp25"
        Me.drp25.ReadOnly = True
        ClsRpItem6.Abbreviation = ""
        ClsRpItem6.ColNumber = 0
        ClsRpItem6.Family = RenbeTix.Support.cEnum.RpItemFamily.None
        ClsRpItem6.Id = 0
        ClsRpItem6.IdItem = 0
        ClsRpItem6.Index = 0
        ClsRpItem6.LinNumber = 0
        ClsRpItem6.RpIdentifier = RenbeTix.Support.cEnum.RpIdentifier.None
        ClsRpItem6.Status = RenbeTix.Support.cEnum.Status.Unassigned
        ClsRpItem6.Title = ""
        Me.drp25.RpItem = ClsRpItem6
        Me.drp25.Size = New System.Drawing.Size(62, 20)
        Me.drp25.TabIndex = 98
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
        Me.drp24.Location = New System.Drawing.Point(276, 160)
        Me.drp24.Name = "drp24"
        Me.drp24.ReadOnly = True
        ClsRpItem7.Abbreviation = ""
        ClsRpItem7.ColNumber = 0
        ClsRpItem7.Family = RenbeTix.Support.cEnum.RpItemFamily.None
        ClsRpItem7.Id = 0
        ClsRpItem7.IdItem = 0
        ClsRpItem7.Index = 0
        ClsRpItem7.LinNumber = 0
        ClsRpItem7.RpIdentifier = RenbeTix.Support.cEnum.RpIdentifier.None
        ClsRpItem7.Status = RenbeTix.Support.cEnum.Status.Unassigned
        ClsRpItem7.Title = ""
        Me.drp24.RpItem = ClsRpItem7
        Me.drp24.Size = New System.Drawing.Size(62, 20)
        Me.drp24.TabIndex = 97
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
        Me.drp23.Location = New System.Drawing.Point(212, 160)
        Me.drp23.Name = "drp23"
        Me.drp23.ReadOnly = True
        ClsRpItem8.Abbreviation = ""
        ClsRpItem8.ColNumber = 0
        ClsRpItem8.Family = RenbeTix.Support.cEnum.RpItemFamily.None
        ClsRpItem8.Id = 0
        ClsRpItem8.IdItem = 0
        ClsRpItem8.Index = 0
        ClsRpItem8.LinNumber = 0
        ClsRpItem8.RpIdentifier = RenbeTix.Support.cEnum.RpIdentifier.None
        ClsRpItem8.Status = RenbeTix.Support.cEnum.Status.Unassigned
        ClsRpItem8.Title = ""
        Me.drp23.RpItem = ClsRpItem8
        Me.drp23.Size = New System.Drawing.Size(62, 20)
        Me.drp23.TabIndex = 96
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
        Me.drp22.Location = New System.Drawing.Point(148, 160)
        Me.drp22.Name = "drp22"
        Me.drp22.ReadOnly = True
        ClsRpItem9.Abbreviation = ""
        ClsRpItem9.ColNumber = 0
        ClsRpItem9.Family = RenbeTix.Support.cEnum.RpItemFamily.None
        ClsRpItem9.Id = 0
        ClsRpItem9.IdItem = 0
        ClsRpItem9.Index = 0
        ClsRpItem9.LinNumber = 0
        ClsRpItem9.RpIdentifier = RenbeTix.Support.cEnum.RpIdentifier.None
        ClsRpItem9.Status = RenbeTix.Support.cEnum.Status.Unassigned
        ClsRpItem9.Title = ""
        Me.drp22.RpItem = ClsRpItem9
        Me.drp22.Size = New System.Drawing.Size(62, 20)
        Me.drp22.TabIndex = 95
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
        Me.drp21.Location = New System.Drawing.Point(84, 160)
        Me.drp21.Name = "drp21"
        Me.drp21.ReadOnly = True
        ClsRpItem10.Abbreviation = ""
        ClsRpItem10.ColNumber = 0
        ClsRpItem10.Family = RenbeTix.Support.cEnum.RpItemFamily.None
        ClsRpItem10.Id = 0
        ClsRpItem10.IdItem = 0
        ClsRpItem10.Index = 0
        ClsRpItem10.LinNumber = 0
        ClsRpItem10.RpIdentifier = RenbeTix.Support.cEnum.RpIdentifier.None
        ClsRpItem10.Status = RenbeTix.Support.cEnum.Status.Unassigned
        ClsRpItem10.Title = ""
        Me.drp21.RpItem = ClsRpItem10
        Me.drp21.Size = New System.Drawing.Size(62, 20)
        Me.drp21.TabIndex = 94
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
        Me.drp20.Location = New System.Drawing.Point(20, 160)
        Me.drp20.Name = "drp20"
        Me.drp20.ReadOnly = True
        ClsRpItem11.Abbreviation = ""
        ClsRpItem11.ColNumber = 0
        ClsRpItem11.Family = RenbeTix.Support.cEnum.RpItemFamily.None
        ClsRpItem11.Id = 0
        ClsRpItem11.IdItem = 0
        ClsRpItem11.Index = 0
        ClsRpItem11.LinNumber = 0
        ClsRpItem11.RpIdentifier = RenbeTix.Support.cEnum.RpIdentifier.None
        ClsRpItem11.Status = RenbeTix.Support.cEnum.Status.Unassigned
        ClsRpItem11.Title = ""
        Me.drp20.RpItem = ClsRpItem11
        Me.drp20.Size = New System.Drawing.Size(62, 20)
        Me.drp20.TabIndex = 93
        Me.drp20.TabStop = False
        '
        'drp110
        '
        Me.drp110.AllowDrop = True
        Me.drp110.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.drp110.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.drp110.ColNumber = 10
        Me.drp110.LinNumber = 1
        Me.drp110.Location = New System.Drawing.Point(660, 138)
        Me.drp110.Name = "drp110"
        Me.drp110.ReadOnly = True
        ClsRpItem12.Abbreviation = ""
        ClsRpItem12.ColNumber = 0
        ClsRpItem12.Family = RenbeTix.Support.cEnum.RpItemFamily.None
        ClsRpItem12.Id = 0
        ClsRpItem12.IdItem = 0
        ClsRpItem12.Index = 0
        ClsRpItem12.LinNumber = 0
        ClsRpItem12.RpIdentifier = RenbeTix.Support.cEnum.RpIdentifier.None
        ClsRpItem12.Status = RenbeTix.Support.cEnum.Status.Unassigned
        ClsRpItem12.Title = ""
        Me.drp110.RpItem = ClsRpItem12
        Me.drp110.Size = New System.Drawing.Size(62, 20)
        Me.drp110.TabIndex = 92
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
        Me.drp19.Location = New System.Drawing.Point(596, 138)
        Me.drp19.Name = "drp19"
        Me.drp19.ReadOnly = True
        ClsRpItem13.Abbreviation = ""
        ClsRpItem13.ColNumber = 0
        ClsRpItem13.Family = RenbeTix.Support.cEnum.RpItemFamily.None
        ClsRpItem13.Id = 0
        ClsRpItem13.IdItem = 0
        ClsRpItem13.Index = 0
        ClsRpItem13.LinNumber = 0
        ClsRpItem13.RpIdentifier = RenbeTix.Support.cEnum.RpIdentifier.None
        ClsRpItem13.Status = RenbeTix.Support.cEnum.Status.Unassigned
        ClsRpItem13.Title = ""
        Me.drp19.RpItem = ClsRpItem13
        Me.drp19.Size = New System.Drawing.Size(62, 20)
        Me.drp19.TabIndex = 91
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
        Me.drp18.Location = New System.Drawing.Point(532, 138)
        Me.drp18.Name = "drp18"
        Me.drp18.ReadOnly = True
        ClsRpItem14.Abbreviation = ""
        ClsRpItem14.ColNumber = 0
        ClsRpItem14.Family = RenbeTix.Support.cEnum.RpItemFamily.None
        ClsRpItem14.Id = 0
        ClsRpItem14.IdItem = 0
        ClsRpItem14.Index = 0
        ClsRpItem14.LinNumber = 0
        ClsRpItem14.RpIdentifier = RenbeTix.Support.cEnum.RpIdentifier.None
        ClsRpItem14.Status = RenbeTix.Support.cEnum.Status.Unassigned
        ClsRpItem14.Title = ""
        Me.drp18.RpItem = ClsRpItem14
        Me.drp18.Size = New System.Drawing.Size(62, 20)
        Me.drp18.TabIndex = 90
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
        Me.drp17.Location = New System.Drawing.Point(468, 138)
        Me.drp17.Name = "drp17"
        Me.drp17.ReadOnly = True
        ClsRpItem15.Abbreviation = ""
        ClsRpItem15.ColNumber = 0
        ClsRpItem15.Family = RenbeTix.Support.cEnum.RpItemFamily.None
        ClsRpItem15.Id = 0
        ClsRpItem15.IdItem = 0
        ClsRpItem15.Index = 0
        ClsRpItem15.LinNumber = 0
        ClsRpItem15.RpIdentifier = RenbeTix.Support.cEnum.RpIdentifier.None
        ClsRpItem15.Status = RenbeTix.Support.cEnum.Status.Unassigned
        ClsRpItem15.Title = ""
        Me.drp17.RpItem = ClsRpItem15
        Me.drp17.Size = New System.Drawing.Size(62, 20)
        Me.drp17.TabIndex = 89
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
        Me.drp16.Location = New System.Drawing.Point(404, 138)
        Me.drp16.Name = "drp16"
        Me.drp16.ReadOnly = True
        ClsRpItem16.Abbreviation = ""
        ClsRpItem16.ColNumber = 0
        ClsRpItem16.Family = RenbeTix.Support.cEnum.RpItemFamily.None
        ClsRpItem16.Id = 0
        ClsRpItem16.IdItem = 0
        ClsRpItem16.Index = 0
        ClsRpItem16.LinNumber = 0
        ClsRpItem16.RpIdentifier = RenbeTix.Support.cEnum.RpIdentifier.None
        ClsRpItem16.Status = RenbeTix.Support.cEnum.Status.Unassigned
        ClsRpItem16.Title = ""
        Me.drp16.RpItem = ClsRpItem16
        Me.drp16.Size = New System.Drawing.Size(62, 20)
        Me.drp16.TabIndex = 88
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
        Me.drp15.Location = New System.Drawing.Point(340, 138)
        Me.drp15.Name = "drp15"
        Me.drp15.ReadOnly = True
        ClsRpItem17.Abbreviation = ""
        ClsRpItem17.ColNumber = 0
        ClsRpItem17.Family = RenbeTix.Support.cEnum.RpItemFamily.None
        ClsRpItem17.Id = 0
        ClsRpItem17.IdItem = 0
        ClsRpItem17.Index = 0
        ClsRpItem17.LinNumber = 0
        ClsRpItem17.RpIdentifier = RenbeTix.Support.cEnum.RpIdentifier.None
        ClsRpItem17.Status = RenbeTix.Support.cEnum.Status.Unassigned
        ClsRpItem17.Title = ""
        Me.drp15.RpItem = ClsRpItem17
        Me.drp15.Size = New System.Drawing.Size(62, 20)
        Me.drp15.TabIndex = 87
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
        Me.drp14.Location = New System.Drawing.Point(276, 138)
        Me.drp14.Name = "drp14"
        Me.drp14.ReadOnly = True
        ClsRpItem18.Abbreviation = ""
        ClsRpItem18.ColNumber = 0
        ClsRpItem18.Family = RenbeTix.Support.cEnum.RpItemFamily.None
        ClsRpItem18.Id = 0
        ClsRpItem18.IdItem = 0
        ClsRpItem18.Index = 0
        ClsRpItem18.LinNumber = 0
        ClsRpItem18.RpIdentifier = RenbeTix.Support.cEnum.RpIdentifier.None
        ClsRpItem18.Status = RenbeTix.Support.cEnum.Status.Unassigned
        ClsRpItem18.Title = ""
        Me.drp14.RpItem = ClsRpItem18
        Me.drp14.Size = New System.Drawing.Size(62, 20)
        Me.drp14.TabIndex = 86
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
        Me.drp13.Location = New System.Drawing.Point(212, 138)
        Me.drp13.Name = "drp13"
        Me.drp13.ReadOnly = True
        ClsRpItem19.Abbreviation = ""
        ClsRpItem19.ColNumber = 0
        ClsRpItem19.Family = RenbeTix.Support.cEnum.RpItemFamily.None
        ClsRpItem19.Id = 0
        ClsRpItem19.IdItem = 0
        ClsRpItem19.Index = 0
        ClsRpItem19.LinNumber = 0
        ClsRpItem19.RpIdentifier = RenbeTix.Support.cEnum.RpIdentifier.None
        ClsRpItem19.Status = RenbeTix.Support.cEnum.Status.Unassigned
        ClsRpItem19.Title = ""
        Me.drp13.RpItem = ClsRpItem19
        Me.drp13.Size = New System.Drawing.Size(62, 20)
        Me.drp13.TabIndex = 85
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
        Me.drp12.Location = New System.Drawing.Point(148, 138)
        Me.drp12.Name = "drp12"
        Me.drp12.ReadOnly = True
        ClsRpItem20.Abbreviation = ""
        ClsRpItem20.ColNumber = 0
        ClsRpItem20.Family = RenbeTix.Support.cEnum.RpItemFamily.None
        ClsRpItem20.Id = 0
        ClsRpItem20.IdItem = 0
        ClsRpItem20.Index = 0
        ClsRpItem20.LinNumber = 0
        ClsRpItem20.RpIdentifier = RenbeTix.Support.cEnum.RpIdentifier.None
        ClsRpItem20.Status = RenbeTix.Support.cEnum.Status.Unassigned
        ClsRpItem20.Title = ""
        Me.drp12.RpItem = ClsRpItem20
        Me.drp12.Size = New System.Drawing.Size(62, 20)
        Me.drp12.TabIndex = 84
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
        Me.drp11.Location = New System.Drawing.Point(84, 138)
        Me.drp11.Name = "drp11"
        Me.drp11.ReadOnly = True
        ClsRpItem21.Abbreviation = ""
        ClsRpItem21.ColNumber = 0
        ClsRpItem21.Family = RenbeTix.Support.cEnum.RpItemFamily.None
        ClsRpItem21.Id = 0
        ClsRpItem21.IdItem = 0
        ClsRpItem21.Index = 0
        ClsRpItem21.LinNumber = 0
        ClsRpItem21.RpIdentifier = RenbeTix.Support.cEnum.RpIdentifier.None
        ClsRpItem21.Status = RenbeTix.Support.cEnum.Status.Unassigned
        ClsRpItem21.Title = ""
        Me.drp11.RpItem = ClsRpItem21
        Me.drp11.Size = New System.Drawing.Size(62, 20)
        Me.drp11.TabIndex = 83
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
        Me.drp10.Location = New System.Drawing.Point(20, 138)
        Me.drp10.Name = "drp10"
        Me.drp10.ReadOnly = True
        ClsRpItem22.Abbreviation = ""
        ClsRpItem22.ColNumber = 0
        ClsRpItem22.Family = RenbeTix.Support.cEnum.RpItemFamily.None
        ClsRpItem22.Id = 0
        ClsRpItem22.IdItem = 0
        ClsRpItem22.Index = 0
        ClsRpItem22.LinNumber = 0
        ClsRpItem22.RpIdentifier = RenbeTix.Support.cEnum.RpIdentifier.None
        ClsRpItem22.Status = RenbeTix.Support.cEnum.Status.Unassigned
        ClsRpItem22.Title = ""
        Me.drp10.RpItem = ClsRpItem22
        Me.drp10.Size = New System.Drawing.Size(62, 20)
        Me.drp10.TabIndex = 82
        Me.drp10.TabStop = False
        '
        'drp010
        '
        Me.drp010.AllowDrop = True
        Me.drp010.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.drp010.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.drp010.ColNumber = 10
        Me.drp010.LinNumber = 0
        Me.drp010.Location = New System.Drawing.Point(660, 116)
        Me.drp010.Name = "drp010"
        Me.drp010.ReadOnly = True
        ClsRpItem23.Abbreviation = ""
        ClsRpItem23.ColNumber = 0
        ClsRpItem23.Family = RenbeTix.Support.cEnum.RpItemFamily.None
        ClsRpItem23.Id = 0
        ClsRpItem23.IdItem = 0
        ClsRpItem23.Index = 0
        ClsRpItem23.LinNumber = 0
        ClsRpItem23.RpIdentifier = RenbeTix.Support.cEnum.RpIdentifier.None
        ClsRpItem23.Status = RenbeTix.Support.cEnum.Status.Unassigned
        ClsRpItem23.Title = ""
        Me.drp010.RpItem = ClsRpItem23
        Me.drp010.Size = New System.Drawing.Size(62, 20)
        Me.drp010.TabIndex = 81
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
        Me.drp09.Location = New System.Drawing.Point(596, 116)
        Me.drp09.Name = "drp09"
        Me.drp09.ReadOnly = True
        ClsRpItem24.Abbreviation = ""
        ClsRpItem24.ColNumber = 0
        ClsRpItem24.Family = RenbeTix.Support.cEnum.RpItemFamily.None
        ClsRpItem24.Id = 0
        ClsRpItem24.IdItem = 0
        ClsRpItem24.Index = 0
        ClsRpItem24.LinNumber = 0
        ClsRpItem24.RpIdentifier = RenbeTix.Support.cEnum.RpIdentifier.None
        ClsRpItem24.Status = RenbeTix.Support.cEnum.Status.Unassigned
        ClsRpItem24.Title = ""
        Me.drp09.RpItem = ClsRpItem24
        Me.drp09.Size = New System.Drawing.Size(62, 20)
        Me.drp09.TabIndex = 80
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
        Me.drp08.Location = New System.Drawing.Point(532, 116)
        Me.drp08.Name = "drp08"
        Me.drp08.ReadOnly = True
        ClsRpItem25.Abbreviation = ""
        ClsRpItem25.ColNumber = 0
        ClsRpItem25.Family = RenbeTix.Support.cEnum.RpItemFamily.None
        ClsRpItem25.Id = 0
        ClsRpItem25.IdItem = 0
        ClsRpItem25.Index = 0
        ClsRpItem25.LinNumber = 0
        ClsRpItem25.RpIdentifier = RenbeTix.Support.cEnum.RpIdentifier.None
        ClsRpItem25.Status = RenbeTix.Support.cEnum.Status.Unassigned
        ClsRpItem25.Title = ""
        Me.drp08.RpItem = ClsRpItem25
        Me.drp08.Size = New System.Drawing.Size(62, 20)
        Me.drp08.TabIndex = 79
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
        Me.drp07.Location = New System.Drawing.Point(468, 116)
        Me.drp07.Name = "drp07"
        Me.drp07.ReadOnly = True
        ClsRpItem26.Abbreviation = ""
        ClsRpItem26.ColNumber = 0
        ClsRpItem26.Family = RenbeTix.Support.cEnum.RpItemFamily.None
        ClsRpItem26.Id = 0
        ClsRpItem26.IdItem = 0
        ClsRpItem26.Index = 0
        ClsRpItem26.LinNumber = 0
        ClsRpItem26.RpIdentifier = RenbeTix.Support.cEnum.RpIdentifier.None
        ClsRpItem26.Status = RenbeTix.Support.cEnum.Status.Unassigned
        ClsRpItem26.Title = ""
        Me.drp07.RpItem = ClsRpItem26
        Me.drp07.Size = New System.Drawing.Size(62, 20)
        Me.drp07.TabIndex = 78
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
        Me.drp06.Location = New System.Drawing.Point(404, 116)
        Me.drp06.Name = "drp06"
        Me.drp06.ReadOnly = True
        ClsRpItem27.Abbreviation = ""
        ClsRpItem27.ColNumber = 0
        ClsRpItem27.Family = RenbeTix.Support.cEnum.RpItemFamily.None
        ClsRpItem27.Id = 0
        ClsRpItem27.IdItem = 0
        ClsRpItem27.Index = 0
        ClsRpItem27.LinNumber = 0
        ClsRpItem27.RpIdentifier = RenbeTix.Support.cEnum.RpIdentifier.None
        ClsRpItem27.Status = RenbeTix.Support.cEnum.Status.Unassigned
        ClsRpItem27.Title = ""
        Me.drp06.RpItem = ClsRpItem27
        Me.drp06.Size = New System.Drawing.Size(62, 20)
        Me.drp06.TabIndex = 77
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
        Me.drp05.Location = New System.Drawing.Point(340, 116)
        Me.drp05.Name = "drp05"
        Me.drp05.ReadOnly = True
        ClsRpItem28.Abbreviation = ""
        ClsRpItem28.ColNumber = 0
        ClsRpItem28.Family = RenbeTix.Support.cEnum.RpItemFamily.None
        ClsRpItem28.Id = 0
        ClsRpItem28.IdItem = 0
        ClsRpItem28.Index = 0
        ClsRpItem28.LinNumber = 0
        ClsRpItem28.RpIdentifier = RenbeTix.Support.cEnum.RpIdentifier.None
        ClsRpItem28.Status = RenbeTix.Support.cEnum.Status.Unassigned
        ClsRpItem28.Title = ""
        Me.drp05.RpItem = ClsRpItem28
        Me.drp05.Size = New System.Drawing.Size(62, 20)
        Me.drp05.TabIndex = 76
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
        Me.drp04.Location = New System.Drawing.Point(276, 116)
        Me.drp04.Name = "drp04"
        Me.drp04.ReadOnly = True
        ClsRpItem29.Abbreviation = ""
        ClsRpItem29.ColNumber = 0
        ClsRpItem29.Family = RenbeTix.Support.cEnum.RpItemFamily.None
        ClsRpItem29.Id = 0
        ClsRpItem29.IdItem = 0
        ClsRpItem29.Index = 0
        ClsRpItem29.LinNumber = 0
        ClsRpItem29.RpIdentifier = RenbeTix.Support.cEnum.RpIdentifier.None
        ClsRpItem29.Status = RenbeTix.Support.cEnum.Status.Unassigned
        ClsRpItem29.Title = ""
        Me.drp04.RpItem = ClsRpItem29
        Me.drp04.Size = New System.Drawing.Size(62, 20)
        Me.drp04.TabIndex = 75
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
        Me.drp03.Location = New System.Drawing.Point(212, 116)
        Me.drp03.Name = "drp03"
        Me.drp03.ReadOnly = True
        ClsRpItem30.Abbreviation = ""
        ClsRpItem30.ColNumber = 0
        ClsRpItem30.Family = RenbeTix.Support.cEnum.RpItemFamily.None
        ClsRpItem30.Id = 0
        ClsRpItem30.IdItem = 0
        ClsRpItem30.Index = 0
        ClsRpItem30.LinNumber = 0
        ClsRpItem30.RpIdentifier = RenbeTix.Support.cEnum.RpIdentifier.None
        ClsRpItem30.Status = RenbeTix.Support.cEnum.Status.Unassigned
        ClsRpItem30.Title = ""
        Me.drp03.RpItem = ClsRpItem30
        Me.drp03.Size = New System.Drawing.Size(62, 20)
        Me.drp03.TabIndex = 74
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
        Me.drp02.Location = New System.Drawing.Point(148, 116)
        Me.drp02.Name = "drp02"
        Me.drp02.ReadOnly = True
        ClsRpItem31.Abbreviation = ""
        ClsRpItem31.ColNumber = 0
        ClsRpItem31.Family = RenbeTix.Support.cEnum.RpItemFamily.None
        ClsRpItem31.Id = 0
        ClsRpItem31.IdItem = 0
        ClsRpItem31.Index = 0
        ClsRpItem31.LinNumber = 0
        ClsRpItem31.RpIdentifier = RenbeTix.Support.cEnum.RpIdentifier.None
        ClsRpItem31.Status = RenbeTix.Support.cEnum.Status.Unassigned
        ClsRpItem31.Title = ""
        Me.drp02.RpItem = ClsRpItem31
        Me.drp02.Size = New System.Drawing.Size(62, 20)
        Me.drp02.TabIndex = 73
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
        Me.drp01.Location = New System.Drawing.Point(84, 116)
        Me.drp01.Name = "drp01"
        Me.drp01.ReadOnly = True
        ClsRpItem32.Abbreviation = ""
        ClsRpItem32.ColNumber = 0
        ClsRpItem32.Family = RenbeTix.Support.cEnum.RpItemFamily.None
        ClsRpItem32.Id = 0
        ClsRpItem32.IdItem = 0
        ClsRpItem32.Index = 0
        ClsRpItem32.LinNumber = 0
        ClsRpItem32.RpIdentifier = RenbeTix.Support.cEnum.RpIdentifier.None
        ClsRpItem32.Status = RenbeTix.Support.cEnum.Status.Unassigned
        ClsRpItem32.Title = ""
        Me.drp01.RpItem = ClsRpItem32
        Me.drp01.Size = New System.Drawing.Size(62, 20)
        Me.drp01.TabIndex = 72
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
        Me.drp00.Location = New System.Drawing.Point(20, 116)
        Me.drp00.Name = "drp00"
        Me.drp00.ReadOnly = True
        ClsRpItem33.Abbreviation = ""
        ClsRpItem33.ColNumber = 0
        ClsRpItem33.Family = RenbeTix.Support.cEnum.RpItemFamily.None
        ClsRpItem33.Id = 0
        ClsRpItem33.IdItem = 0
        ClsRpItem33.Index = 0
        ClsRpItem33.LinNumber = 0
        ClsRpItem33.RpIdentifier = RenbeTix.Support.cEnum.RpIdentifier.None
        ClsRpItem33.Status = RenbeTix.Support.cEnum.Status.Unassigned
        ClsRpItem33.Title = ""
        Me.drp00.RpItem = ClsRpItem33
        Me.drp00.Size = New System.Drawing.Size(62, 20)
        Me.drp00.TabIndex = 71
        Me.drp00.TabStop = False
        '
        'lblHeading
        '
        Me.lblHeading.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblHeading.Location = New System.Drawing.Point(20, 100)
        Me.lblHeading.Name = "lblHeading"
        Me.lblHeading.Size = New System.Drawing.Size(108, 14)
        Me.lblHeading.TabIndex = 70
        Me.lblHeading.Text = "Column Headings:"
        '
        'chkPage
        '
        Me.chkPage.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkPage.Location = New System.Drawing.Point(573, 68)
        Me.chkPage.Name = "chkPage"
        Me.chkPage.Size = New System.Drawing.Size(152, 36)
        Me.chkPage.TabIndex = 108
        Me.chkPage.Text = "Print each department on a separate page."
        '
        'nudColumns
        '
        Me.nudColumns.Location = New System.Drawing.Point(677, 44)
        Me.nudColumns.Maximum = New Decimal(New Integer() {11, 0, 0, 0})
        Me.nudColumns.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudColumns.Name = "nudColumns"
        Me.nudColumns.Size = New System.Drawing.Size(48, 20)
        Me.nudColumns.TabIndex = 107
        Me.nudColumns.Value = New Decimal(New Integer() {2, 0, 0, 0})
        '
        'nudLines
        '
        Me.nudLines.Location = New System.Drawing.Point(677, 16)
        Me.nudLines.Maximum = New Decimal(New Integer() {3, 0, 0, 0})
        Me.nudLines.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudLines.Name = "nudLines"
        Me.nudLines.Size = New System.Drawing.Size(48, 20)
        Me.nudLines.TabIndex = 105
        Me.nudLines.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'lblColumns
        '
        Me.lblColumns.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblColumns.Location = New System.Drawing.Point(573, 48)
        Me.lblColumns.Name = "lblColumns"
        Me.lblColumns.Size = New System.Drawing.Size(100, 16)
        Me.lblColumns.TabIndex = 106
        Me.lblColumns.Text = "Columns Per Page:"
        '
        'lblLines
        '
        Me.lblLines.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblLines.Location = New System.Drawing.Point(573, 20)
        Me.lblLines.Name = "lblLines"
        Me.lblLines.Size = New System.Drawing.Size(100, 16)
        Me.lblLines.TabIndex = 104
        Me.lblLines.Text = "Lines Per Row:"
        '
        'LinkLabel1
        '
        Me.LinkLabel1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.LinkLabel1.Location = New System.Drawing.Point(400, 88)
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.Size = New System.Drawing.Size(112, 16)
        Me.LinkLabel1.TabIndex = 111
        Me.LinkLabel1.TabStop = True
        Me.LinkLabel1.Text = "Modify Breakout"
        Me.LinkLabel1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label1
        '
        Me.Label1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label1.Location = New System.Drawing.Point(324, 20)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(68, 16)
        Me.Label1.TabIndex = 109
        Me.Label1.Text = "Breakout by:"
        '
        'lstBreakout
        '
        Me.lstBreakout.Location = New System.Drawing.Point(396, 16)
        Me.lstBreakout.Name = "lstBreakout"
        Me.lstBreakout.SelectionMode = System.Windows.Forms.SelectionMode.None
        Me.lstBreakout.Size = New System.Drawing.Size(120, 69)
        Me.lstBreakout.TabIndex = 110
        Me.lstBreakout.TabStop = False
        '
        'txtButton
        '
        Me.txtButton.Location = New System.Drawing.Point(104, 44)
        Me.txtButton.MaxLength = 12
        Me.txtButton.Name = "txtButton"
        Me.txtButton.Size = New System.Drawing.Size(92, 20)
        Me.txtButton.TabIndex = 115
        '
        'txtTitle
        '
        Me.txtTitle.Location = New System.Drawing.Point(104, 16)
        Me.txtTitle.MaxLength = 30
        Me.txtTitle.Name = "txtTitle"
        Me.txtTitle.Size = New System.Drawing.Size(188, 20)
        Me.txtTitle.TabIndex = 113
        '
        'lblButton
        '
        Me.lblButton.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblButton.Location = New System.Drawing.Point(16, 48)
        Me.lblButton.Name = "lblButton"
        Me.lblButton.Size = New System.Drawing.Size(84, 16)
        Me.lblButton.TabIndex = 114
        Me.lblButton.Text = "Button Caption:"
        '
        'lblTitle
        '
        Me.lblTitle.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblTitle.Location = New System.Drawing.Point(16, 20)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(83, 16)
        Me.lblTitle.TabIndex = 112
        Me.lblTitle.Text = "Report Title:"
        '
        'frmRxDP_Department_Setup_1099
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(746, 516)
        Me.Controls.Add(Me.txtButton)
        Me.Controls.Add(Me.txtTitle)
        Me.Controls.Add(Me.lblButton)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.LinkLabel1)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lstBreakout)
        Me.Controls.Add(Me.chkPage)
        Me.Controls.Add(Me.nudColumns)
        Me.Controls.Add(Me.nudLines)
        Me.Controls.Add(Me.lblColumns)
        Me.Controls.Add(Me.lblLines)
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
        Me.Controls.Add(Me.lblHeading)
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
        Me.Name = "frmRxDP_Department_Setup_1099"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = " Form 1099 Department / Job Costing Report Setup"
        CType(Me.nudColumns, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudLines, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnClear As System.Windows.Forms.Button
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents lblOther As System.Windows.Forms.Label
    Friend WithEvents lblBox As System.Windows.Forms.Label
    Friend WithEvents lblTax As System.Windows.Forms.Label
    Friend WithEvents lblCmp As System.Windows.Forms.Label
    Friend WithEvents lstOther As System.Windows.Forms.ListBox
    Friend WithEvents lstBox As System.Windows.Forms.ListBox
    Friend WithEvents lstTax As System.Windows.Forms.ListBox
    Friend WithEvents lstCmp As System.Windows.Forms.ListBox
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
    Friend WithEvents lblHeading As System.Windows.Forms.Label
    Friend WithEvents chkPage As System.Windows.Forms.CheckBox
    Friend WithEvents nudColumns As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudLines As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblColumns As System.Windows.Forms.Label
    Friend WithEvents lblLines As System.Windows.Forms.Label
    Friend WithEvents LinkLabel1 As System.Windows.Forms.LinkLabel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lstBreakout As System.Windows.Forms.ListBox
    Friend WithEvents txtButton As System.Windows.Forms.TextBox
    Friend WithEvents txtTitle As System.Windows.Forms.TextBox
    Friend WithEvents lblButton As System.Windows.Forms.Label
    Friend WithEvents lblTitle As System.Windows.Forms.Label
End Class
End Namespace
