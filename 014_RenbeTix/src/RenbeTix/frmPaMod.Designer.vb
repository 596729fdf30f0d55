Namespace RenbeTix
Partial Class frmPaMod
    Inherits System.Windows.Forms.Form

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents btnSkipBack As System.Windows.Forms.Button
    Friend WithEvents btnBack As System.Windows.Forms.Button
    Friend WithEvents btnSkip As System.Windows.Forms.Button
    Friend WithEvents btnNext As System.Windows.Forms.Button
    Friend WithEvents btnJobCosting As System.Windows.Forms.Button
    Friend WithEvents btnRecalc As System.Windows.Forms.Button
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    Friend WithEvents btnDD As System.Windows.Forms.Button
    Friend WithEvents btnCheck As System.Windows.Forms.Button
    Friend WithEvents lnkNotes As System.Windows.Forms.LinkLabel
    Friend WithEvents chkCleared As System.Windows.Forms.CheckBox
    Friend WithEvents dtpEndDate As RenbeTix.Controls.DatePicker
    Friend WithEvents lblEnding As System.Windows.Forms.Label
    Friend WithEvents dtpBeginDate As RenbeTix.Controls.DatePicker
    Friend WithEvents lblBeginning As System.Windows.Forms.Label
    Friend WithEvents txtCheckNumber As System.Windows.Forms.TextBox
    Friend WithEvents lblCheckNumber As System.Windows.Forms.Label
    Friend WithEvents cboDp As System.Windows.Forms.ComboBox
    Friend WithEvents lblDp As System.Windows.Forms.Label
    Friend WithEvents txtPayDate As System.Windows.Forms.TextBox
    Friend WithEvents lblPayDate As System.Windows.Forms.Label
    Friend WithEvents txtRecipient As System.Windows.Forms.TextBox
    Friend WithEvents lblRecipient As System.Windows.Forms.Label
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents grpSummary As System.Windows.Forms.GroupBox
    Friend WithEvents lblSumNetYTD As System.Windows.Forms.Label
    Friend WithEvents lblSumDedYTD As System.Windows.Forms.Label
    Friend WithEvents lblSumTaxYTD As System.Windows.Forms.Label
    Friend WithEvents lblSumNetRec As System.Windows.Forms.Label
    Friend WithEvents lblSumDedRec As System.Windows.Forms.Label
    Friend WithEvents lblSumTaxRec As System.Windows.Forms.Label
    Friend WithEvents lblSumLeftYTD As System.Windows.Forms.Label
    Friend WithEvents lblSumLeftRec As System.Windows.Forms.Label
    Friend WithEvents lblSumNet As System.Windows.Forms.Label
    Friend WithEvents lblSumDed As System.Windows.Forms.Label
    Friend WithEvents lblSumTax As System.Windows.Forms.Label
    Friend WithEvents lblSumRightYTD As System.Windows.Forms.Label
    Friend WithEvents lblSumHoursYTD As System.Windows.Forms.Label
    Friend WithEvents lblSumRightRec As System.Windows.Forms.Label
    Friend WithEvents lblSumHours As System.Windows.Forms.Label
    Friend WithEvents lblSumHoursRec As System.Windows.Forms.Label
    Friend WithEvents grdCmp As RenbeTix.Controls.Grid
    Friend WithEvents grdTax As RenbeTix.Controls.Grid
    Friend WithEvents lblSumCmp As System.Windows.Forms.Label
    Friend WithEvents grpTech As System.Windows.Forms.GroupBox
    Friend WithEvents btnReport As System.Windows.Forms.Button
    Friend WithEvents lblId As System.Windows.Forms.Label
    Friend WithEvents txtId As System.Windows.Forms.TextBox
    Friend WithEvents lblSumPiecesYTD As System.Windows.Forms.Label
    Friend WithEvents lblSumPieces As System.Windows.Forms.Label
    Friend WithEvents lblSumPiecesRec As System.Windows.Forms.Label
    Friend WithEvents lblSumCmpYTD As System.Windows.Forms.Label
    Friend WithEvents lblSumCmpRec As System.Windows.Forms.Label
    Friend WithEvents txtFrequency As System.Windows.Forms.TextBox
    Friend WithEvents lblFrequency As System.Windows.Forms.Label

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.btnSkipBack = New System.Windows.Forms.Button()
        Me.btnBack = New System.Windows.Forms.Button()
        Me.btnSkip = New System.Windows.Forms.Button()
        Me.btnNext = New System.Windows.Forms.Button()
        Me.btnJobCosting = New System.Windows.Forms.Button()
        Me.btnRecalc = New System.Windows.Forms.Button()
        Me.btnDelete = New System.Windows.Forms.Button()
        Me.btnDD = New System.Windows.Forms.Button()
        Me.btnCheck = New System.Windows.Forms.Button()
        Me.lnkNotes = New System.Windows.Forms.LinkLabel()
        Me.chkCleared = New System.Windows.Forms.CheckBox()
        Me.dtpEndDate = New RenbeTix.Controls.DatePicker()
        Me.lblEnding = New System.Windows.Forms.Label()
        Me.dtpBeginDate = New RenbeTix.Controls.DatePicker()
        Me.lblBeginning = New System.Windows.Forms.Label()
        Me.txtCheckNumber = New System.Windows.Forms.TextBox()
        Me.lblCheckNumber = New System.Windows.Forms.Label()
        Me.cboDp = New System.Windows.Forms.ComboBox()
        Me.lblDp = New System.Windows.Forms.Label()
        Me.txtPayDate = New System.Windows.Forms.TextBox()
        Me.lblPayDate = New System.Windows.Forms.Label()
        Me.txtRecipient = New System.Windows.Forms.TextBox()
        Me.lblRecipient = New System.Windows.Forms.Label()
        Me.grdCmp = New RenbeTix.Controls.Grid()
        Me.grdTax = New RenbeTix.Controls.Grid()
        Me.btnHelp = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.grpSummary = New System.Windows.Forms.GroupBox()
        Me.lblSumPiecesYTD = New System.Windows.Forms.Label()
        Me.lblSumPieces = New System.Windows.Forms.Label()
        Me.lblSumPiecesRec = New System.Windows.Forms.Label()
        Me.lblSumNetYTD = New System.Windows.Forms.Label()
        Me.lblSumDedYTD = New System.Windows.Forms.Label()
        Me.lblSumTaxYTD = New System.Windows.Forms.Label()
        Me.lblSumNetRec = New System.Windows.Forms.Label()
        Me.lblSumDedRec = New System.Windows.Forms.Label()
        Me.lblSumTaxRec = New System.Windows.Forms.Label()
        Me.lblSumLeftYTD = New System.Windows.Forms.Label()
        Me.lblSumLeftRec = New System.Windows.Forms.Label()
        Me.lblSumNet = New System.Windows.Forms.Label()
        Me.lblSumDed = New System.Windows.Forms.Label()
        Me.lblSumTax = New System.Windows.Forms.Label()
        Me.lblSumCmpYTD = New System.Windows.Forms.Label()
        Me.lblSumCmpRec = New System.Windows.Forms.Label()
        Me.lblSumCmp = New System.Windows.Forms.Label()
        Me.lblSumRightYTD = New System.Windows.Forms.Label()
        Me.lblSumHoursYTD = New System.Windows.Forms.Label()
        Me.lblSumRightRec = New System.Windows.Forms.Label()
        Me.lblSumHours = New System.Windows.Forms.Label()
        Me.lblSumHoursRec = New System.Windows.Forms.Label()
        Me.grpTech = New System.Windows.Forms.GroupBox()
        Me.btnReport = New System.Windows.Forms.Button()
        Me.lblId = New System.Windows.Forms.Label()
        Me.txtId = New System.Windows.Forms.TextBox()
        Me.txtFrequency = New System.Windows.Forms.TextBox()
        Me.lblFrequency = New System.Windows.Forms.Label()
        Me.grpSummary.SuspendLayout()
        Me.grpTech.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnSkipBack
        '
        Me.btnSkipBack.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnSkipBack.Location = New System.Drawing.Point(324, 344)
        Me.btnSkipBack.Name = "btnSkipBack"
        Me.btnSkipBack.Size = New System.Drawing.Size(56, 24)
        Me.btnSkipBack.TabIndex = 9
        Me.btnSkipBack.Text = "< Back"
        '
        'btnBack
        '
        Me.btnBack.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnBack.Location = New System.Drawing.Point(240, 344)
        Me.btnBack.Name = "btnBack"
        Me.btnBack.Size = New System.Drawing.Size(80, 24)
        Me.btnBack.TabIndex = 8
        Me.btnBack.Text = "< Save && Back"
        '
        'btnSkip
        '
        Me.btnSkip.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnSkip.Location = New System.Drawing.Point(384, 344)
        Me.btnSkip.Name = "btnSkip"
        Me.btnSkip.Size = New System.Drawing.Size(56, 24)
        Me.btnSkip.TabIndex = 10
        Me.btnSkip.Text = "Skip >"
        '
        'btnNext
        '
        Me.btnNext.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnNext.Location = New System.Drawing.Point(444, 344)
        Me.btnNext.Name = "btnNext"
        Me.btnNext.Size = New System.Drawing.Size(80, 24)
        Me.btnNext.TabIndex = 2
        Me.btnNext.Text = "Save && Next >"
        '
        'btnJobCosting
        '
        Me.btnJobCosting.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnJobCosting.Location = New System.Drawing.Point(144, 344)
        Me.btnJobCosting.Name = "btnJobCosting"
        Me.btnJobCosting.Size = New System.Drawing.Size(76, 24)
        Me.btnJobCosting.TabIndex = 7
        Me.btnJobCosting.Text = "Job Costing..."
        '
        'btnRecalc
        '
        Me.btnRecalc.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnRecalc.Location = New System.Drawing.Point(80, 344)
        Me.btnRecalc.Name = "btnRecalc"
        Me.btnRecalc.Size = New System.Drawing.Size(56, 24)
        Me.btnRecalc.TabIndex = 6
        Me.btnRecalc.Text = "Recalc"
        '
        'btnDelete
        '
        Me.btnDelete.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnDelete.Location = New System.Drawing.Point(16, 344)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(56, 24)
        Me.btnDelete.TabIndex = 5
        Me.btnDelete.Text = "Delete"
        '
        'btnDD
        '
        Me.btnDD.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnDD.Location = New System.Drawing.Point(548, 344)
        Me.btnDD.Name = "btnDD"
        Me.btnDD.Size = New System.Drawing.Size(92, 24)
        Me.btnDD.TabIndex = 3
        Me.btnDD.Text = "Direct Deposit..."
        '
        'btnCheck
        '
        Me.btnCheck.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCheck.Location = New System.Drawing.Point(648, 344)
        Me.btnCheck.Name = "btnCheck"
        Me.btnCheck.Size = New System.Drawing.Size(56, 24)
        Me.btnCheck.TabIndex = 4
        Me.btnCheck.Text = "Check..."
        '
        'lnkNotes
        '
        Me.lnkNotes.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lnkNotes.Location = New System.Drawing.Point(256, 16)
        Me.lnkNotes.Name = "lnkNotes"
        Me.lnkNotes.Size = New System.Drawing.Size(56, 16)
        Me.lnkNotes.TabIndex = 17
        Me.lnkNotes.TabStop = True
        Me.lnkNotes.Text = "Notes"
        '
        'chkCleared
        '
        Me.chkCleared.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkCleared.Location = New System.Drawing.Point(520, 14)
        Me.chkCleared.Name = "chkCleared"
        Me.chkCleared.Size = New System.Drawing.Size(68, 16)
        Me.chkCleared.TabIndex = 21
        Me.chkCleared.Text = "Cleared"
        '
        'dtpEndDate
        '
        Me.dtpEndDate.Location = New System.Drawing.Point(436, 60)
        Me.dtpEndDate.Name = "dtpEndDate"
        Me.dtpEndDate.Size = New System.Drawing.Size(120, 20)
        Me.dtpEndDate.TabIndex = 25
        Me.dtpEndDate.Value = New Date(1753, 1, 1, 0, 0, 0, 0)
        '
        'lblEnding
        '
        Me.lblEnding.Location = New System.Drawing.Point(336, 64)
        Me.lblEnding.Name = "lblEnding"
        Me.lblEnding.Size = New System.Drawing.Size(88, 16)
        Me.lblEnding.TabIndex = 24
        Me.lblEnding.Text = "Ending Date:"
        '
        'dtpBeginDate
        '
        Me.dtpBeginDate.Location = New System.Drawing.Point(436, 36)
        Me.dtpBeginDate.Name = "dtpBeginDate"
        Me.dtpBeginDate.Size = New System.Drawing.Size(120, 20)
        Me.dtpBeginDate.TabIndex = 23
        Me.dtpBeginDate.Value = New Date(1753, 1, 1, 0, 0, 0, 0)
        '
        'lblBeginning
        '
        Me.lblBeginning.Location = New System.Drawing.Point(336, 40)
        Me.lblBeginning.Name = "lblBeginning"
        Me.lblBeginning.Size = New System.Drawing.Size(88, 16)
        Me.lblBeginning.TabIndex = 22
        Me.lblBeginning.Text = "Beginning Date:"
        '
        'txtCheckNumber
        '
        Me.txtCheckNumber.Location = New System.Drawing.Point(436, 12)
        Me.txtCheckNumber.Name = "txtCheckNumber"
        Me.txtCheckNumber.Size = New System.Drawing.Size(80, 20)
        Me.txtCheckNumber.TabIndex = 20
        '
        'lblCheckNumber
        '
        Me.lblCheckNumber.Location = New System.Drawing.Point(336, 16)
        Me.lblCheckNumber.Name = "lblCheckNumber"
        Me.lblCheckNumber.Size = New System.Drawing.Size(88, 16)
        Me.lblCheckNumber.TabIndex = 19
        Me.lblCheckNumber.Text = "Check Number:"
        '
        'cboDp
        '
        Me.cboDp.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDp.Location = New System.Drawing.Point(100, 84)
        Me.cboDp.Name = "cboDp"
        Me.cboDp.Size = New System.Drawing.Size(152, 21)
        Me.cboDp.TabIndex = 16
        '
        'lblDp
        '
        Me.lblDp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblDp.Location = New System.Drawing.Point(16, 88)
        Me.lblDp.Name = "lblDp"
        Me.lblDp.Size = New System.Drawing.Size(80, 16)
        Me.lblDp.TabIndex = 15
        Me.lblDp.Text = "Department:"
        '
        'txtPayDate
        '
        Me.txtPayDate.Location = New System.Drawing.Point(100, 36)
        Me.txtPayDate.Name = "txtPayDate"
        Me.txtPayDate.ReadOnly = True
        Me.txtPayDate.Size = New System.Drawing.Size(116, 20)
        Me.txtPayDate.TabIndex = 13
        Me.txtPayDate.TabStop = False
        '
        'lblPayDate
        '
        Me.lblPayDate.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblPayDate.Location = New System.Drawing.Point(16, 40)
        Me.lblPayDate.Name = "lblPayDate"
        Me.lblPayDate.Size = New System.Drawing.Size(80, 16)
        Me.lblPayDate.TabIndex = 14
        Me.lblPayDate.Text = "Pay Date:"
        '
        'txtRecipient
        '
        Me.txtRecipient.Location = New System.Drawing.Point(100, 12)
        Me.txtRecipient.Name = "txtRecipient"
        Me.txtRecipient.ReadOnly = True
        Me.txtRecipient.Size = New System.Drawing.Size(152, 20)
        Me.txtRecipient.TabIndex = 12
        Me.txtRecipient.TabStop = False
        '
        'lblRecipient
        '
        Me.lblRecipient.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblRecipient.Location = New System.Drawing.Point(16, 16)
        Me.lblRecipient.Name = "lblRecipient"
        Me.lblRecipient.Size = New System.Drawing.Size(80, 16)
        Me.lblRecipient.TabIndex = 11
        Me.lblRecipient.Text = "Recipient:"
        '
        'grdCmp
        '
        Me.grdCmp.CalculatorOn = True
        Me.grdCmp.Columns = 5
        Me.grdCmp.IsDoubleHeading = False
        Me.grdCmp.Location = New System.Drawing.Point(16, 120)
        Me.grdCmp.Name = "grdCmp"
        Me.grdCmp.Rows = 1
        Me.grdCmp.RowsVisible = 6
        Me.grdCmp.Size = New System.Drawing.Size(395, 117)
        Me.grdCmp.TabIndex = 0
        '
        'grdTax
        '
        Me.grdTax.CalculatorOn = False
        Me.grdTax.Columns = 3
        Me.grdTax.IsDoubleHeading = False
        Me.grdTax.Location = New System.Drawing.Point(428, 120)
        Me.grdTax.Name = "grdTax"
        Me.grdTax.Rows = 0
        Me.grdTax.RowsVisible = 6
        Me.grdTax.Size = New System.Drawing.Size(275, 117)
        Me.grdTax.TabIndex = 1
        '
        'btnHelp
        '
        Me.btnHelp.CausesValidation = False
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnHelp.Location = New System.Drawing.Point(604, 80)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(96, 24)
        Me.btnHelp.TabIndex = 28
        Me.btnHelp.Text = "Help"
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(604, 48)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(96, 24)
        Me.btnCancel.TabIndex = 27
        Me.btnCancel.Text = "Cancel"
        '
        'btnOK
        '
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOK.Location = New System.Drawing.Point(604, 16)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(96, 24)
        Me.btnOK.TabIndex = 26
        Me.btnOK.Text = "OK"
        '
        'grpSummary
        '
        Me.grpSummary.Controls.Add(Me.lblSumPiecesYTD)
        Me.grpSummary.Controls.Add(Me.lblSumPieces)
        Me.grpSummary.Controls.Add(Me.lblSumPiecesRec)
        Me.grpSummary.Controls.Add(Me.lblSumNetYTD)
        Me.grpSummary.Controls.Add(Me.lblSumDedYTD)
        Me.grpSummary.Controls.Add(Me.lblSumTaxYTD)
        Me.grpSummary.Controls.Add(Me.lblSumNetRec)
        Me.grpSummary.Controls.Add(Me.lblSumDedRec)
        Me.grpSummary.Controls.Add(Me.lblSumTaxRec)
        Me.grpSummary.Controls.Add(Me.lblSumLeftYTD)
        Me.grpSummary.Controls.Add(Me.lblSumLeftRec)
        Me.grpSummary.Controls.Add(Me.lblSumNet)
        Me.grpSummary.Controls.Add(Me.lblSumDed)
        Me.grpSummary.Controls.Add(Me.lblSumTax)
        Me.grpSummary.Controls.Add(Me.lblSumCmpYTD)
        Me.grpSummary.Controls.Add(Me.lblSumCmpRec)
        Me.grpSummary.Controls.Add(Me.lblSumCmp)
        Me.grpSummary.Controls.Add(Me.lblSumRightYTD)
        Me.grpSummary.Controls.Add(Me.lblSumHoursYTD)
        Me.grpSummary.Controls.Add(Me.lblSumRightRec)
        Me.grpSummary.Controls.Add(Me.lblSumHours)
        Me.grpSummary.Controls.Add(Me.lblSumHoursRec)
        Me.grpSummary.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpSummary.Location = New System.Drawing.Point(16, 244)
        Me.grpSummary.Name = "grpSummary"
        Me.grpSummary.Size = New System.Drawing.Size(688, 92)
        Me.grpSummary.TabIndex = 29
        Me.grpSummary.TabStop = False
        Me.grpSummary.Text = "Summary"
        '
        'lblSumPiecesYTD
        '
        Me.lblSumPiecesYTD.Location = New System.Drawing.Point(576, 44)
        Me.lblSumPiecesYTD.Name = "lblSumPiecesYTD"
        Me.lblSumPiecesYTD.Size = New System.Drawing.Size(100, 13)
        Me.lblSumPiecesYTD.TabIndex = 21
        Me.lblSumPiecesYTD.Text = "0.00"
        Me.lblSumPiecesYTD.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblSumPieces
        '
        Me.lblSumPieces.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblSumPieces.Location = New System.Drawing.Point(384, 44)
        Me.lblSumPieces.Name = "lblSumPieces"
        Me.lblSumPieces.Size = New System.Drawing.Size(72, 13)
        Me.lblSumPieces.TabIndex = 19
        Me.lblSumPieces.Text = "Pieces:"
        '
        'lblSumPiecesRec
        '
        Me.lblSumPiecesRec.Location = New System.Drawing.Point(464, 44)
        Me.lblSumPiecesRec.Name = "lblSumPiecesRec"
        Me.lblSumPiecesRec.Size = New System.Drawing.Size(100, 13)
        Me.lblSumPiecesRec.TabIndex = 20
        Me.lblSumPiecesRec.Text = "0.00"
        Me.lblSumPiecesRec.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblSumNetYTD
        '
        Me.lblSumNetYTD.Location = New System.Drawing.Point(228, 72)
        Me.lblSumNetYTD.Name = "lblSumNetYTD"
        Me.lblSumNetYTD.Size = New System.Drawing.Size(100, 13)
        Me.lblSumNetYTD.TabIndex = 13
        Me.lblSumNetYTD.Text = "0.00"
        Me.lblSumNetYTD.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblSumDedYTD
        '
        Me.lblSumDedYTD.Location = New System.Drawing.Point(228, 57)
        Me.lblSumDedYTD.Name = "lblSumDedYTD"
        Me.lblSumDedYTD.Size = New System.Drawing.Size(100, 13)
        Me.lblSumDedYTD.TabIndex = 10
        Me.lblSumDedYTD.Text = "0.00"
        Me.lblSumDedYTD.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblSumTaxYTD
        '
        Me.lblSumTaxYTD.Location = New System.Drawing.Point(228, 42)
        Me.lblSumTaxYTD.Name = "lblSumTaxYTD"
        Me.lblSumTaxYTD.Size = New System.Drawing.Size(100, 13)
        Me.lblSumTaxYTD.TabIndex = 7
        Me.lblSumTaxYTD.Text = "0.00"
        Me.lblSumTaxYTD.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblSumNetRec
        '
        Me.lblSumNetRec.Location = New System.Drawing.Point(116, 72)
        Me.lblSumNetRec.Name = "lblSumNetRec"
        Me.lblSumNetRec.Size = New System.Drawing.Size(100, 13)
        Me.lblSumNetRec.TabIndex = 12
        Me.lblSumNetRec.Text = "0.00"
        Me.lblSumNetRec.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblSumDedRec
        '
        Me.lblSumDedRec.Location = New System.Drawing.Point(116, 57)
        Me.lblSumDedRec.Name = "lblSumDedRec"
        Me.lblSumDedRec.Size = New System.Drawing.Size(100, 13)
        Me.lblSumDedRec.TabIndex = 9
        Me.lblSumDedRec.Text = "0.00"
        Me.lblSumDedRec.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblSumTaxRec
        '
        Me.lblSumTaxRec.Location = New System.Drawing.Point(116, 42)
        Me.lblSumTaxRec.Name = "lblSumTaxRec"
        Me.lblSumTaxRec.Size = New System.Drawing.Size(100, 13)
        Me.lblSumTaxRec.TabIndex = 6
        Me.lblSumTaxRec.Text = "0.00"
        Me.lblSumTaxRec.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblSumLeftYTD
        '
        Me.lblSumLeftYTD.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSumLeftYTD.Location = New System.Drawing.Point(228, 11)
        Me.lblSumLeftYTD.Name = "lblSumLeftYTD"
        Me.lblSumLeftYTD.Size = New System.Drawing.Size(100, 13)
        Me.lblSumLeftYTD.TabIndex = 1
        Me.lblSumLeftYTD.Text = "Year to Date"
        Me.lblSumLeftYTD.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblSumLeftRec
        '
        Me.lblSumLeftRec.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSumLeftRec.Location = New System.Drawing.Point(116, 11)
        Me.lblSumLeftRec.Name = "lblSumLeftRec"
        Me.lblSumLeftRec.Size = New System.Drawing.Size(104, 13)
        Me.lblSumLeftRec.TabIndex = 0
        Me.lblSumLeftRec.Text = "This Pay Record"
        Me.lblSumLeftRec.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblSumNet
        '
        Me.lblSumNet.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblSumNet.Location = New System.Drawing.Point(12, 72)
        Me.lblSumNet.Name = "lblSumNet"
        Me.lblSumNet.Size = New System.Drawing.Size(96, 13)
        Me.lblSumNet.TabIndex = 11
        Me.lblSumNet.Text = "Net Pay:"
        '
        'lblSumDed
        '
        Me.lblSumDed.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblSumDed.Location = New System.Drawing.Point(12, 57)
        Me.lblSumDed.Name = "lblSumDed"
        Me.lblSumDed.Size = New System.Drawing.Size(96, 13)
        Me.lblSumDed.TabIndex = 8
        Me.lblSumDed.Text = "Deductions:"
        '
        'lblSumTax
        '
        Me.lblSumTax.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblSumTax.Location = New System.Drawing.Point(12, 42)
        Me.lblSumTax.Name = "lblSumTax"
        Me.lblSumTax.Size = New System.Drawing.Size(96, 13)
        Me.lblSumTax.TabIndex = 5
        Me.lblSumTax.Text = "Taxes:"
        '
        'lblSumCmpYTD
        '
        Me.lblSumCmpYTD.Location = New System.Drawing.Point(228, 27)
        Me.lblSumCmpYTD.Name = "lblSumCmpYTD"
        Me.lblSumCmpYTD.Size = New System.Drawing.Size(100, 13)
        Me.lblSumCmpYTD.TabIndex = 4
        Me.lblSumCmpYTD.Text = "0.00"
        Me.lblSumCmpYTD.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblSumCmpRec
        '
        Me.lblSumCmpRec.Location = New System.Drawing.Point(116, 27)
        Me.lblSumCmpRec.Name = "lblSumCmpRec"
        Me.lblSumCmpRec.Size = New System.Drawing.Size(100, 13)
        Me.lblSumCmpRec.TabIndex = 3
        Me.lblSumCmpRec.Text = "0.00"
        Me.lblSumCmpRec.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblSumCmp
        '
        Me.lblSumCmp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblSumCmp.Location = New System.Drawing.Point(12, 27)
        Me.lblSumCmp.Name = "lblSumCmp"
        Me.lblSumCmp.Size = New System.Drawing.Size(96, 13)
        Me.lblSumCmp.TabIndex = 2
        Me.lblSumCmp.Text = "Compensation:"
        '
        'lblSumRightYTD
        '
        Me.lblSumRightYTD.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSumRightYTD.Location = New System.Drawing.Point(575, 11)
        Me.lblSumRightYTD.Name = "lblSumRightYTD"
        Me.lblSumRightYTD.Size = New System.Drawing.Size(100, 13)
        Me.lblSumRightYTD.TabIndex = 15
        Me.lblSumRightYTD.Text = "Year to Date"
        Me.lblSumRightYTD.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblSumHoursYTD
        '
        Me.lblSumHoursYTD.Location = New System.Drawing.Point(575, 27)
        Me.lblSumHoursYTD.Name = "lblSumHoursYTD"
        Me.lblSumHoursYTD.Size = New System.Drawing.Size(100, 13)
        Me.lblSumHoursYTD.TabIndex = 18
        Me.lblSumHoursYTD.Text = "0.00"
        Me.lblSumHoursYTD.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblSumRightRec
        '
        Me.lblSumRightRec.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSumRightRec.Location = New System.Drawing.Point(463, 11)
        Me.lblSumRightRec.Name = "lblSumRightRec"
        Me.lblSumRightRec.Size = New System.Drawing.Size(104, 13)
        Me.lblSumRightRec.TabIndex = 14
        Me.lblSumRightRec.Text = "This Pay Record"
        Me.lblSumRightRec.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblSumHours
        '
        Me.lblSumHours.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblSumHours.Location = New System.Drawing.Point(384, 27)
        Me.lblSumHours.Name = "lblSumHours"
        Me.lblSumHours.Size = New System.Drawing.Size(72, 13)
        Me.lblSumHours.TabIndex = 16
        Me.lblSumHours.Text = "Hours:"
        '
        'lblSumHoursRec
        '
        Me.lblSumHoursRec.Location = New System.Drawing.Point(463, 27)
        Me.lblSumHoursRec.Name = "lblSumHoursRec"
        Me.lblSumHoursRec.Size = New System.Drawing.Size(100, 13)
        Me.lblSumHoursRec.TabIndex = 17
        Me.lblSumHoursRec.Text = "0.00"
        Me.lblSumHoursRec.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'grpTech
        '
        Me.grpTech.Controls.Add(Me.btnReport)
        Me.grpTech.Controls.Add(Me.lblId)
        Me.grpTech.Controls.Add(Me.txtId)
        Me.grpTech.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpTech.Location = New System.Drawing.Point(256, 36)
        Me.grpTech.Name = "grpTech"
        Me.grpTech.Size = New System.Drawing.Size(76, 68)
        Me.grpTech.TabIndex = 18
        Me.grpTech.TabStop = False
        Me.grpTech.Text = "Tech"
        '
        'btnReport
        '
        Me.btnReport.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnReport.Location = New System.Drawing.Point(8, 40)
        Me.btnReport.Name = "btnReport"
        Me.btnReport.Size = New System.Drawing.Size(60, 20)
        Me.btnReport.TabIndex = 2
        Me.btnReport.Text = "Report"
        '
        'lblId
        '
        Me.lblId.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblId.Location = New System.Drawing.Point(8, 20)
        Me.lblId.Name = "lblId"
        Me.lblId.Size = New System.Drawing.Size(24, 16)
        Me.lblId.TabIndex = 0
        Me.lblId.Text = "Rec:"
        '
        'txtId
        '
        Me.txtId.Location = New System.Drawing.Point(36, 16)
        Me.txtId.Name = "txtId"
        Me.txtId.ReadOnly = True
        Me.txtId.Size = New System.Drawing.Size(32, 20)
        Me.txtId.TabIndex = 1
        '
        'txtFrequency
        '
        Me.txtFrequency.Location = New System.Drawing.Point(100, 60)
        Me.txtFrequency.Name = "txtFrequency"
        Me.txtFrequency.ReadOnly = True
        Me.txtFrequency.Size = New System.Drawing.Size(116, 20)
        Me.txtFrequency.TabIndex = 31
        Me.txtFrequency.TabStop = False
        '
        'lblFrequency
        '
        Me.lblFrequency.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblFrequency.Location = New System.Drawing.Point(16, 64)
        Me.lblFrequency.Name = "lblFrequency"
        Me.lblFrequency.Size = New System.Drawing.Size(80, 16)
        Me.lblFrequency.TabIndex = 30
        Me.lblFrequency.Text = "Frequency:"
        '
        'frmPaMod
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(718, 384)
        Me.Controls.Add(Me.txtFrequency)
        Me.Controls.Add(Me.lblFrequency)
        Me.Controls.Add(Me.grpTech)
        Me.Controls.Add(Me.grpSummary)
        Me.Controls.Add(Me.grdTax)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.grdCmp)
        Me.Controls.Add(Me.lnkNotes)
        Me.Controls.Add(Me.chkCleared)
        Me.Controls.Add(Me.dtpEndDate)
        Me.Controls.Add(Me.lblEnding)
        Me.Controls.Add(Me.dtpBeginDate)
        Me.Controls.Add(Me.lblBeginning)
        Me.Controls.Add(Me.txtCheckNumber)
        Me.Controls.Add(Me.lblCheckNumber)
        Me.Controls.Add(Me.cboDp)
        Me.Controls.Add(Me.lblDp)
        Me.Controls.Add(Me.txtPayDate)
        Me.Controls.Add(Me.lblPayDate)
        Me.Controls.Add(Me.txtRecipient)
        Me.Controls.Add(Me.lblRecipient)
        Me.Controls.Add(Me.btnDD)
        Me.Controls.Add(Me.btnCheck)
        Me.Controls.Add(Me.btnJobCosting)
        Me.Controls.Add(Me.btnRecalc)
        Me.Controls.Add(Me.btnDelete)
        Me.Controls.Add(Me.btnSkip)
        Me.Controls.Add(Me.btnNext)
        Me.Controls.Add(Me.btnSkipBack)
        Me.Controls.Add(Me.btnBack)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmPaMod"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = " Form 1099 Data"
        Me.grpSummary.ResumeLayout(False)
        Me.grpTech.ResumeLayout(False)
        Me.grpTech.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
End Namespace
