Namespace RenbeTix
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRxLayoutMod
    Inherits System.Windows.Forms.Form

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (Me.components Is Nothing) Then
                Me.components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents cboTitleStyle As System.Windows.Forms.ComboBox
    Friend WithEvents txtPrinter As System.Windows.Forms.TextBox
    Friend WithEvents lblPrinter As System.Windows.Forms.Label
    Friend WithEvents lblRpTitle As System.Windows.Forms.Label
    Friend WithEvents txtRpTitle As System.Windows.Forms.TextBox
    Friend WithEvents pnl As System.Windows.Forms.Panel
    Friend WithEvents grpMargins As System.Windows.Forms.GroupBox
    Friend WithEvents txtBottom As System.Windows.Forms.TextBox
    Friend WithEvents lblBottom As System.Windows.Forms.Label
    Friend WithEvents txtRight As System.Windows.Forms.TextBox
    Friend WithEvents lblRight As System.Windows.Forms.Label
    Friend WithEvents txtTop As System.Windows.Forms.TextBox
    Friend WithEvents lblTop As System.Windows.Forms.Label
    Friend WithEvents txtLeft As System.Windows.Forms.TextBox
    Friend WithEvents lblLeft As System.Windows.Forms.Label
    Friend WithEvents txtPaperSize As System.Windows.Forms.TextBox
    Friend WithEvents lblPaperSize As System.Windows.Forms.Label
    Friend WithEvents btnPageSetup As System.Windows.Forms.Button
    Friend WithEvents txtOrientation As System.Windows.Forms.TextBox
    Friend WithEvents lblOrientation As System.Windows.Forms.Label
    Friend WithEvents chkDateStamp As System.Windows.Forms.CheckBox
    Friend WithEvents lblCopies As System.Windows.Forms.Label
    Friend WithEvents nudCopies As System.Windows.Forms.NumericUpDown
    Friend WithEvents grpFont As System.Windows.Forms.GroupBox
    Friend WithEvents btnBodyFont As System.Windows.Forms.Button
    Friend WithEvents btnHeadingFont As System.Windows.Forms.Button
    Friend WithEvents btnTitleFont As System.Windows.Forms.Button
    Friend WithEvents txtBodyFont As System.Windows.Forms.TextBox
    Friend WithEvents txtTitleFont As System.Windows.Forms.TextBox
    Friend WithEvents txtHeadingFont As System.Windows.Forms.TextBox
    Friend WithEvents lblHeadingFont As System.Windows.Forms.Label
    Friend WithEvents lblBodyFont As System.Windows.Forms.Label
    Friend WithEvents lblTitleFont As System.Windows.Forms.Label
    Friend WithEvents txtPaperSource As System.Windows.Forms.TextBox
    Friend WithEvents lblPaperSource As System.Windows.Forms.Label
    Friend WithEvents lblTitleStyle As System.Windows.Forms.Label
    Friend WithEvents chkPageNumber As System.Windows.Forms.CheckBox
    Friend WithEvents grpPageSetup As System.Windows.Forms.GroupBox
    Friend WithEvents grpTitleSetup As System.Windows.Forms.GroupBox
    Friend WithEvents grpPrintingSetup As System.Windows.Forms.GroupBox
    Friend WithEvents btnPreview As System.Windows.Forms.Button

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.btnHelp = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnOK = New System.Windows.Forms.Button
        Me.cboTitleStyle = New System.Windows.Forms.ComboBox
        Me.txtPrinter = New System.Windows.Forms.TextBox
        Me.lblPrinter = New System.Windows.Forms.Label
        Me.lblRpTitle = New System.Windows.Forms.Label
        Me.txtRpTitle = New System.Windows.Forms.TextBox
        Me.grpPageSetup = New System.Windows.Forms.GroupBox
        Me.txtPaperSource = New System.Windows.Forms.TextBox
        Me.lblPaperSource = New System.Windows.Forms.Label
        Me.pnl = New System.Windows.Forms.Panel
        Me.grpMargins = New System.Windows.Forms.GroupBox
        Me.txtBottom = New System.Windows.Forms.TextBox
        Me.lblBottom = New System.Windows.Forms.Label
        Me.txtRight = New System.Windows.Forms.TextBox
        Me.lblRight = New System.Windows.Forms.Label
        Me.txtTop = New System.Windows.Forms.TextBox
        Me.lblTop = New System.Windows.Forms.Label
        Me.txtLeft = New System.Windows.Forms.TextBox
        Me.lblLeft = New System.Windows.Forms.Label
        Me.txtPaperSize = New System.Windows.Forms.TextBox
        Me.lblPaperSize = New System.Windows.Forms.Label
        Me.btnPageSetup = New System.Windows.Forms.Button
        Me.txtOrientation = New System.Windows.Forms.TextBox
        Me.lblOrientation = New System.Windows.Forms.Label
        Me.grpTitleSetup = New System.Windows.Forms.GroupBox
        Me.lblTitleStyle = New System.Windows.Forms.Label
        Me.chkPageNumber = New System.Windows.Forms.CheckBox
        Me.chkDateStamp = New System.Windows.Forms.CheckBox
        Me.lblCopies = New System.Windows.Forms.Label
        Me.nudCopies = New System.Windows.Forms.NumericUpDown
        Me.grpFont = New System.Windows.Forms.GroupBox
        Me.btnBodyFont = New System.Windows.Forms.Button
        Me.btnHeadingFont = New System.Windows.Forms.Button
        Me.btnTitleFont = New System.Windows.Forms.Button
        Me.txtBodyFont = New System.Windows.Forms.TextBox
        Me.txtTitleFont = New System.Windows.Forms.TextBox
        Me.txtHeadingFont = New System.Windows.Forms.TextBox
        Me.lblHeadingFont = New System.Windows.Forms.Label
        Me.lblBodyFont = New System.Windows.Forms.Label
        Me.lblTitleFont = New System.Windows.Forms.Label
        Me.grpPrintingSetup = New System.Windows.Forms.GroupBox
        Me.btnPreview = New System.Windows.Forms.Button
        Me.grpPageSetup.SuspendLayout()
        Me.pnl.SuspendLayout()
        Me.grpMargins.SuspendLayout()
        Me.grpTitleSetup.SuspendLayout()
        CType(Me.nudCopies, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpFont.SuspendLayout()
        Me.grpPrintingSetup.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnHelp
        '
        Me.btnHelp.CausesValidation = False
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnHelp.Location = New System.Drawing.Point(544, 112)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(96, 24)
        Me.btnHelp.TabIndex = 11
        Me.btnHelp.Text = "Help"
        '
        'btnCancel
        '
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(544, 48)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(96, 24)
        Me.btnCancel.TabIndex = 9
        Me.btnCancel.Text = "Cancel"
        '
        'btnOK
        '
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOK.Location = New System.Drawing.Point(544, 16)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(96, 24)
        Me.btnOK.TabIndex = 8
        Me.btnOK.Text = "OK"
        '
        'cboTitleStyle
        '
        Me.cboTitleStyle.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTitleStyle.Location = New System.Drawing.Point(16, 44)
        Me.cboTitleStyle.MaxDropDownItems = 25
        Me.cboTitleStyle.Name = "cboTitleStyle"
        Me.cboTitleStyle.Size = New System.Drawing.Size(224, 21)
        Me.cboTitleStyle.TabIndex = 1
        '
        'txtPrinter
        '
        Me.txtPrinter.Location = New System.Drawing.Point(92, 40)
        Me.txtPrinter.Name = "txtPrinter"
        Me.txtPrinter.ReadOnly = True
        Me.txtPrinter.Size = New System.Drawing.Size(432, 20)
        Me.txtPrinter.TabIndex = 3
        Me.txtPrinter.TabStop = False
        '
        'lblPrinter
        '
        Me.lblPrinter.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblPrinter.Location = New System.Drawing.Point(20, 44)
        Me.lblPrinter.Name = "lblPrinter"
        Me.lblPrinter.Size = New System.Drawing.Size(68, 16)
        Me.lblPrinter.TabIndex = 2
        Me.lblPrinter.Text = "Printer:"
        '
        'lblRpTitle
        '
        Me.lblRpTitle.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblRpTitle.Location = New System.Drawing.Point(20, 20)
        Me.lblRpTitle.Name = "lblRpTitle"
        Me.lblRpTitle.Size = New System.Drawing.Size(68, 16)
        Me.lblRpTitle.TabIndex = 0
        Me.lblRpTitle.Text = "Report:"
        '
        'txtRpTitle
        '
        Me.txtRpTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRpTitle.Location = New System.Drawing.Point(92, 16)
        Me.txtRpTitle.Name = "txtRpTitle"
        Me.txtRpTitle.ReadOnly = True
        Me.txtRpTitle.Size = New System.Drawing.Size(432, 20)
        Me.txtRpTitle.TabIndex = 1
        Me.txtRpTitle.TabStop = False
        '
        'grpPageSetup
        '
        Me.grpPageSetup.Controls.Add(Me.txtPaperSource)
        Me.grpPageSetup.Controls.Add(Me.lblPaperSource)
        Me.grpPageSetup.Controls.Add(Me.pnl)
        Me.grpPageSetup.Controls.Add(Me.txtPaperSize)
        Me.grpPageSetup.Controls.Add(Me.lblPaperSize)
        Me.grpPageSetup.Controls.Add(Me.btnPageSetup)
        Me.grpPageSetup.Controls.Add(Me.txtOrientation)
        Me.grpPageSetup.Controls.Add(Me.lblOrientation)
        Me.grpPageSetup.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpPageSetup.Location = New System.Drawing.Point(16, 72)
        Me.grpPageSetup.Name = "grpPageSetup"
        Me.grpPageSetup.Size = New System.Drawing.Size(232, 220)
        Me.grpPageSetup.TabIndex = 4
        Me.grpPageSetup.TabStop = False
        Me.grpPageSetup.Text = "Report Page Setup"
        '
        'txtPaperSource
        '
        Me.txtPaperSource.Location = New System.Drawing.Point(96, 72)
        Me.txtPaperSource.Name = "txtPaperSource"
        Me.txtPaperSource.ReadOnly = True
        Me.txtPaperSource.Size = New System.Drawing.Size(116, 20)
        Me.txtPaperSource.TabIndex = 5
        Me.txtPaperSource.TabStop = False
        '
        'lblPaperSource
        '
        Me.lblPaperSource.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblPaperSource.Location = New System.Drawing.Point(20, 76)
        Me.lblPaperSource.Name = "lblPaperSource"
        Me.lblPaperSource.Size = New System.Drawing.Size(72, 16)
        Me.lblPaperSource.TabIndex = 4
        Me.lblPaperSource.Text = "Paper Source:"
        '
        'pnl
        '
        Me.pnl.Controls.Add(Me.grpMargins)
        Me.pnl.Location = New System.Drawing.Point(12, 104)
        Me.pnl.Name = "pnl"
        Me.pnl.Size = New System.Drawing.Size(208, 76)
        Me.pnl.TabIndex = 6
        '
        'grpMargins
        '
        Me.grpMargins.Controls.Add(Me.txtBottom)
        Me.grpMargins.Controls.Add(Me.lblBottom)
        Me.grpMargins.Controls.Add(Me.txtRight)
        Me.grpMargins.Controls.Add(Me.lblRight)
        Me.grpMargins.Controls.Add(Me.txtTop)
        Me.grpMargins.Controls.Add(Me.lblTop)
        Me.grpMargins.Controls.Add(Me.txtLeft)
        Me.grpMargins.Controls.Add(Me.lblLeft)
        Me.grpMargins.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpMargins.Location = New System.Drawing.Point(8, 4)
        Me.grpMargins.Name = "grpMargins"
        Me.grpMargins.Size = New System.Drawing.Size(192, 68)
        Me.grpMargins.TabIndex = 0
        Me.grpMargins.TabStop = False
        Me.grpMargins.Text = "Margins"
        '
        'txtBottom
        '
        Me.txtBottom.Location = New System.Drawing.Point(140, 40)
        Me.txtBottom.Name = "txtBottom"
        Me.txtBottom.ReadOnly = True
        Me.txtBottom.Size = New System.Drawing.Size(40, 20)
        Me.txtBottom.TabIndex = 7
        Me.txtBottom.TabStop = False
        '
        'lblBottom
        '
        Me.lblBottom.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblBottom.Location = New System.Drawing.Point(92, 44)
        Me.lblBottom.Name = "lblBottom"
        Me.lblBottom.Size = New System.Drawing.Size(44, 16)
        Me.lblBottom.TabIndex = 6
        Me.lblBottom.Text = "Bottom:"
        '
        'txtRight
        '
        Me.txtRight.Location = New System.Drawing.Point(140, 16)
        Me.txtRight.Name = "txtRight"
        Me.txtRight.ReadOnly = True
        Me.txtRight.Size = New System.Drawing.Size(40, 20)
        Me.txtRight.TabIndex = 3
        Me.txtRight.TabStop = False
        '
        'lblRight
        '
        Me.lblRight.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblRight.Location = New System.Drawing.Point(92, 20)
        Me.lblRight.Name = "lblRight"
        Me.lblRight.Size = New System.Drawing.Size(40, 16)
        Me.lblRight.TabIndex = 2
        Me.lblRight.Text = "Right:"
        '
        'txtTop
        '
        Me.txtTop.Location = New System.Drawing.Point(44, 40)
        Me.txtTop.Name = "txtTop"
        Me.txtTop.ReadOnly = True
        Me.txtTop.Size = New System.Drawing.Size(40, 20)
        Me.txtTop.TabIndex = 5
        Me.txtTop.TabStop = False
        '
        'lblTop
        '
        Me.lblTop.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblTop.Location = New System.Drawing.Point(8, 44)
        Me.lblTop.Name = "lblTop"
        Me.lblTop.Size = New System.Drawing.Size(32, 16)
        Me.lblTop.TabIndex = 4
        Me.lblTop.Text = "Top:"
        '
        'txtLeft
        '
        Me.txtLeft.Location = New System.Drawing.Point(44, 16)
        Me.txtLeft.Name = "txtLeft"
        Me.txtLeft.ReadOnly = True
        Me.txtLeft.Size = New System.Drawing.Size(40, 20)
        Me.txtLeft.TabIndex = 1
        Me.txtLeft.TabStop = False
        '
        'lblLeft
        '
        Me.lblLeft.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblLeft.Location = New System.Drawing.Point(8, 20)
        Me.lblLeft.Name = "lblLeft"
        Me.lblLeft.Size = New System.Drawing.Size(32, 16)
        Me.lblLeft.TabIndex = 0
        Me.lblLeft.Text = "Left:"
        '
        'txtPaperSize
        '
        Me.txtPaperSize.Location = New System.Drawing.Point(96, 24)
        Me.txtPaperSize.Name = "txtPaperSize"
        Me.txtPaperSize.ReadOnly = True
        Me.txtPaperSize.Size = New System.Drawing.Size(116, 20)
        Me.txtPaperSize.TabIndex = 1
        Me.txtPaperSize.TabStop = False
        '
        'lblPaperSize
        '
        Me.lblPaperSize.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblPaperSize.Location = New System.Drawing.Point(20, 28)
        Me.lblPaperSize.Name = "lblPaperSize"
        Me.lblPaperSize.Size = New System.Drawing.Size(72, 16)
        Me.lblPaperSize.TabIndex = 0
        Me.lblPaperSize.Text = "Paper Size:"
        '
        'btnPageSetup
        '
        Me.btnPageSetup.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnPageSetup.Location = New System.Drawing.Point(68, 184)
        Me.btnPageSetup.Name = "btnPageSetup"
        Me.btnPageSetup.Size = New System.Drawing.Size(96, 24)
        Me.btnPageSetup.TabIndex = 7
        Me.btnPageSetup.Text = "Page Setup..."
        '
        'txtOrientation
        '
        Me.txtOrientation.Location = New System.Drawing.Point(96, 48)
        Me.txtOrientation.Name = "txtOrientation"
        Me.txtOrientation.ReadOnly = True
        Me.txtOrientation.Size = New System.Drawing.Size(116, 20)
        Me.txtOrientation.TabIndex = 3
        Me.txtOrientation.TabStop = False
        '
        'lblOrientation
        '
        Me.lblOrientation.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblOrientation.Location = New System.Drawing.Point(20, 52)
        Me.lblOrientation.Name = "lblOrientation"
        Me.lblOrientation.Size = New System.Drawing.Size(72, 16)
        Me.lblOrientation.TabIndex = 2
        Me.lblOrientation.Text = "Orientation:"
        '
        'grpTitleSetup
        '
        Me.grpTitleSetup.Controls.Add(Me.lblTitleStyle)
        Me.grpTitleSetup.Controls.Add(Me.chkPageNumber)
        Me.grpTitleSetup.Controls.Add(Me.chkDateStamp)
        Me.grpTitleSetup.Controls.Add(Me.cboTitleStyle)
        Me.grpTitleSetup.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpTitleSetup.Location = New System.Drawing.Point(264, 72)
        Me.grpTitleSetup.Name = "grpTitleSetup"
        Me.grpTitleSetup.Size = New System.Drawing.Size(260, 136)
        Me.grpTitleSetup.TabIndex = 5
        Me.grpTitleSetup.TabStop = False
        Me.grpTitleSetup.Text = "Report Title Setup"
        '
        'lblTitleStyle
        '
        Me.lblTitleStyle.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblTitleStyle.Location = New System.Drawing.Point(16, 28)
        Me.lblTitleStyle.Name = "lblTitleStyle"
        Me.lblTitleStyle.Size = New System.Drawing.Size(148, 16)
        Me.lblTitleStyle.TabIndex = 0
        Me.lblTitleStyle.Text = "Title Style:"
        '
        'chkPageNumber
        '
        Me.chkPageNumber.Checked = True
        Me.chkPageNumber.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkPageNumber.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkPageNumber.Location = New System.Drawing.Point(16, 76)
        Me.chkPageNumber.Name = "chkPageNumber"
        Me.chkPageNumber.Size = New System.Drawing.Size(220, 16)
        Me.chkPageNumber.TabIndex = 2
        Me.chkPageNumber.Text = "Include a page number on each page."
        '
        'chkDateStamp
        '
        Me.chkDateStamp.Checked = True
        Me.chkDateStamp.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkDateStamp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkDateStamp.Location = New System.Drawing.Point(16, 100)
        Me.chkDateStamp.Name = "chkDateStamp"
        Me.chkDateStamp.Size = New System.Drawing.Size(224, 16)
        Me.chkDateStamp.TabIndex = 3
        Me.chkDateStamp.Text = "Include a Date/Time stamp on each page."
        '
        'lblCopies
        '
        Me.lblCopies.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblCopies.Location = New System.Drawing.Point(16, 32)
        Me.lblCopies.Name = "lblCopies"
        Me.lblCopies.Size = New System.Drawing.Size(64, 16)
        Me.lblCopies.TabIndex = 0
        Me.lblCopies.Text = "Copies:"
        '
        'nudCopies
        '
        Me.nudCopies.Location = New System.Drawing.Point(88, 29)
        Me.nudCopies.Name = "nudCopies"
        Me.nudCopies.Size = New System.Drawing.Size(56, 20)
        Me.nudCopies.TabIndex = 1
        Me.nudCopies.Value = New Decimal(New Integer() {2, 0, 0, 0})
        '
        'grpFont
        '
        Me.grpFont.Controls.Add(Me.btnBodyFont)
        Me.grpFont.Controls.Add(Me.btnHeadingFont)
        Me.grpFont.Controls.Add(Me.btnTitleFont)
        Me.grpFont.Controls.Add(Me.txtBodyFont)
        Me.grpFont.Controls.Add(Me.txtTitleFont)
        Me.grpFont.Controls.Add(Me.txtHeadingFont)
        Me.grpFont.Controls.Add(Me.lblHeadingFont)
        Me.grpFont.Controls.Add(Me.lblBodyFont)
        Me.grpFont.Controls.Add(Me.lblTitleFont)
        Me.grpFont.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpFont.Location = New System.Drawing.Point(16, 304)
        Me.grpFont.Name = "grpFont"
        Me.grpFont.Size = New System.Drawing.Size(508, 140)
        Me.grpFont.TabIndex = 7
        Me.grpFont.TabStop = False
        Me.grpFont.Text = "Report Font Setup"
        '
        'btnBodyFont
        '
        Me.btnBodyFont.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnBodyFont.Location = New System.Drawing.Point(396, 92)
        Me.btnBodyFont.Name = "btnBodyFont"
        Me.btnBodyFont.Size = New System.Drawing.Size(96, 24)
        Me.btnBodyFont.TabIndex = 8
        Me.btnBodyFont.Text = "Font Setup..."
        '
        'btnHeadingFont
        '
        Me.btnHeadingFont.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnHeadingFont.Location = New System.Drawing.Point(396, 60)
        Me.btnHeadingFont.Name = "btnHeadingFont"
        Me.btnHeadingFont.Size = New System.Drawing.Size(96, 24)
        Me.btnHeadingFont.TabIndex = 5
        Me.btnHeadingFont.Text = "Font Setup..."
        '
        'btnTitleFont
        '
        Me.btnTitleFont.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnTitleFont.Location = New System.Drawing.Point(396, 28)
        Me.btnTitleFont.Name = "btnTitleFont"
        Me.btnTitleFont.Size = New System.Drawing.Size(96, 24)
        Me.btnTitleFont.TabIndex = 2
        Me.btnTitleFont.Text = "Font Setup..."
        '
        'txtBodyFont
        '
        Me.txtBodyFont.Location = New System.Drawing.Point(100, 92)
        Me.txtBodyFont.Name = "txtBodyFont"
        Me.txtBodyFont.ReadOnly = True
        Me.txtBodyFont.Size = New System.Drawing.Size(288, 20)
        Me.txtBodyFont.TabIndex = 7
        Me.txtBodyFont.TabStop = False
        '
        'txtTitleFont
        '
        Me.txtTitleFont.Location = New System.Drawing.Point(100, 28)
        Me.txtTitleFont.Name = "txtTitleFont"
        Me.txtTitleFont.ReadOnly = True
        Me.txtTitleFont.Size = New System.Drawing.Size(288, 20)
        Me.txtTitleFont.TabIndex = 1
        Me.txtTitleFont.TabStop = False
        '
        'txtHeadingFont
        '
        Me.txtHeadingFont.Location = New System.Drawing.Point(100, 60)
        Me.txtHeadingFont.Name = "txtHeadingFont"
        Me.txtHeadingFont.ReadOnly = True
        Me.txtHeadingFont.Size = New System.Drawing.Size(288, 20)
        Me.txtHeadingFont.TabIndex = 4
        Me.txtHeadingFont.TabStop = False
        '
        'lblHeadingFont
        '
        Me.lblHeadingFont.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblHeadingFont.Location = New System.Drawing.Point(20, 64)
        Me.lblHeadingFont.Name = "lblHeadingFont"
        Me.lblHeadingFont.Size = New System.Drawing.Size(76, 16)
        Me.lblHeadingFont.TabIndex = 3
        Me.lblHeadingFont.Text = "Heading Font:"
        '
        'lblBodyFont
        '
        Me.lblBodyFont.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblBodyFont.Location = New System.Drawing.Point(20, 96)
        Me.lblBodyFont.Name = "lblBodyFont"
        Me.lblBodyFont.Size = New System.Drawing.Size(76, 16)
        Me.lblBodyFont.TabIndex = 6
        Me.lblBodyFont.Text = "Body Font:"
        '
        'lblTitleFont
        '
        Me.lblTitleFont.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblTitleFont.Location = New System.Drawing.Point(20, 32)
        Me.lblTitleFont.Name = "lblTitleFont"
        Me.lblTitleFont.Size = New System.Drawing.Size(76, 16)
        Me.lblTitleFont.TabIndex = 0
        Me.lblTitleFont.Text = "Title Font:"
        '
        'grpPrintingSetup
        '
        Me.grpPrintingSetup.Controls.Add(Me.nudCopies)
        Me.grpPrintingSetup.Controls.Add(Me.lblCopies)
        Me.grpPrintingSetup.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpPrintingSetup.Location = New System.Drawing.Point(264, 216)
        Me.grpPrintingSetup.Name = "grpPrintingSetup"
        Me.grpPrintingSetup.Size = New System.Drawing.Size(260, 76)
        Me.grpPrintingSetup.TabIndex = 6
        Me.grpPrintingSetup.TabStop = False
        Me.grpPrintingSetup.Text = "Report Printing Setup"
        '
        'btnPreview
        '
        Me.btnPreview.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnPreview.Location = New System.Drawing.Point(544, 80)
        Me.btnPreview.Name = "btnPreview"
        Me.btnPreview.Size = New System.Drawing.Size(96, 24)
        Me.btnPreview.TabIndex = 10
        Me.btnPreview.Text = "Preview"
        '
        'frmRxLayoutMod
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(658, 456)
        Me.Controls.Add(Me.btnPreview)
        Me.Controls.Add(Me.grpPrintingSetup)
        Me.Controls.Add(Me.grpFont)
        Me.Controls.Add(Me.grpTitleSetup)
        Me.Controls.Add(Me.grpPageSetup)
        Me.Controls.Add(Me.txtPrinter)
        Me.Controls.Add(Me.txtRpTitle)
        Me.Controls.Add(Me.lblPrinter)
        Me.Controls.Add(Me.lblRpTitle)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmRxLayoutMod"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = " Report Layout"
        Me.grpPageSetup.ResumeLayout(False)
        Me.grpPageSetup.PerformLayout()
        Me.pnl.ResumeLayout(False)
        Me.grpMargins.ResumeLayout(False)
        Me.grpMargins.PerformLayout()
        Me.grpTitleSetup.ResumeLayout(False)
        CType(Me.nudCopies, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpFont.ResumeLayout(False)
        Me.grpFont.PerformLayout()
        Me.grpPrintingSetup.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
End Namespace
