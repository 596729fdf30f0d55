Namespace RenbeTix
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCoTaxMod
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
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
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.txtTitle = New System.Windows.Forms.TextBox()
        Me.lblAbbreviation = New System.Windows.Forms.Label()
        Me.txtAbbreviation = New System.Windows.Forms.TextBox()
        Me.lblCalculation = New System.Windows.Forms.Label()
        Me.cboCalculation = New System.Windows.Forms.ComboBox()
        Me.lblRate = New System.Windows.Forms.Label()
        Me.txtRate = New System.Windows.Forms.TextBox()
        Me.lblBasis = New System.Windows.Forms.Label()
        Me.txtBasis = New System.Windows.Forms.TextBox()
        Me.lblCutoff = New System.Windows.Forms.Label()
        Me.txtCutoff = New System.Windows.Forms.TextBox()
        Me.lblTaxState = New System.Windows.Forms.Label()
        Me.txtTaxState = New System.Windows.Forms.TextBox()
        Me.grpTech = New System.Windows.Forms.GroupBox()
        Me.lblId = New System.Windows.Forms.Label()
        Me.txtId = New System.Windows.Forms.TextBox()
        Me.lblStatus = New System.Windows.Forms.Label()
        Me.txtStatus = New System.Windows.Forms.TextBox()
        Me.lblAnchor = New System.Windows.Forms.Label()
        Me.txtAnchor = New System.Windows.Forms.TextBox()
        Me.btnHelp = New System.Windows.Forms.Button()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblTitle
        '
        Me.lblTitle.AutoSize = False
        Me.lblTitle.Location = New System.Drawing.Point(12, 15)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(116, 16)
        Me.lblTitle.TabIndex = 0
        Me.lblTitle.Text = "Title:"
        '
        'txtTitle
        '
        Me.txtTitle.Location = New System.Drawing.Point(130, 12)
        Me.txtTitle.Name = "txtTitle"
        Me.txtTitle.Size = New System.Drawing.Size(220, 21)
        Me.txtTitle.TabIndex = 1
        Me.txtTitle.MaxLength = 30
        '
        'lblAbbreviation
        '
        Me.lblAbbreviation.AutoSize = False
        Me.lblAbbreviation.Location = New System.Drawing.Point(12, 43)
        Me.lblAbbreviation.Name = "lblAbbreviation"
        Me.lblAbbreviation.Size = New System.Drawing.Size(116, 16)
        Me.lblAbbreviation.TabIndex = 2
        Me.lblAbbreviation.Text = "Abbreviation:"
        '
        'txtAbbreviation
        '
        Me.txtAbbreviation.Location = New System.Drawing.Point(130, 40)
        Me.txtAbbreviation.Name = "txtAbbreviation"
        Me.txtAbbreviation.Size = New System.Drawing.Size(80, 21)
        Me.txtAbbreviation.TabIndex = 3
        Me.txtAbbreviation.MaxLength = 8
        '
        'lblCalculation
        '
        Me.lblCalculation.AutoSize = False
        Me.lblCalculation.Location = New System.Drawing.Point(12, 71)
        Me.lblCalculation.Name = "lblCalculation"
        Me.lblCalculation.Size = New System.Drawing.Size(116, 16)
        Me.lblCalculation.TabIndex = 4
        Me.lblCalculation.Text = "Calculation:"
        '
        'cboCalculation
        '
        Me.cboCalculation.Location = New System.Drawing.Point(130, 68)
        Me.cboCalculation.Name = "cboCalculation"
        Me.cboCalculation.Size = New System.Drawing.Size(220, 21)
        Me.cboCalculation.TabIndex = 5
        Me.cboCalculation.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'lblRate
        '
        Me.lblRate.AutoSize = False
        Me.lblRate.Location = New System.Drawing.Point(12, 99)
        Me.lblRate.Name = "lblRate"
        Me.lblRate.Size = New System.Drawing.Size(116, 16)
        Me.lblRate.TabIndex = 6
        Me.lblRate.Text = "Rate:"
        '
        'txtRate
        '
        Me.txtRate.Location = New System.Drawing.Point(130, 96)
        Me.txtRate.Name = "txtRate"
        Me.txtRate.Size = New System.Drawing.Size(100, 21)
        Me.txtRate.TabIndex = 7
        '
        'lblBasis
        '
        Me.lblBasis.AutoSize = False
        Me.lblBasis.Location = New System.Drawing.Point(12, 127)
        Me.lblBasis.Name = "lblBasis"
        Me.lblBasis.Size = New System.Drawing.Size(116, 16)
        Me.lblBasis.TabIndex = 8
        Me.lblBasis.Text = "Basis:"
        '
        'txtBasis
        '
        Me.txtBasis.Location = New System.Drawing.Point(130, 124)
        Me.txtBasis.Name = "txtBasis"
        Me.txtBasis.Size = New System.Drawing.Size(100, 21)
        Me.txtBasis.TabIndex = 9
        '
        'lblCutoff
        '
        Me.lblCutoff.AutoSize = False
        Me.lblCutoff.Location = New System.Drawing.Point(12, 155)
        Me.lblCutoff.Name = "lblCutoff"
        Me.lblCutoff.Size = New System.Drawing.Size(116, 16)
        Me.lblCutoff.TabIndex = 10
        Me.lblCutoff.Text = "Cutoff:"
        '
        'txtCutoff
        '
        Me.txtCutoff.Location = New System.Drawing.Point(130, 152)
        Me.txtCutoff.Name = "txtCutoff"
        Me.txtCutoff.Size = New System.Drawing.Size(100, 21)
        Me.txtCutoff.TabIndex = 11
        '
        'lblTaxState
        '
        Me.lblTaxState.AutoSize = False
        Me.lblTaxState.Location = New System.Drawing.Point(12, 183)
        Me.lblTaxState.Name = "lblTaxState"
        Me.lblTaxState.Size = New System.Drawing.Size(116, 16)
        Me.lblTaxState.TabIndex = 12
        Me.lblTaxState.Text = "State:"
        '
        'txtTaxState
        '
        Me.txtTaxState.Location = New System.Drawing.Point(130, 180)
        Me.txtTaxState.Name = "txtTaxState"
        Me.txtTaxState.Size = New System.Drawing.Size(40, 21)
        Me.txtTaxState.TabIndex = 13
        Me.txtTaxState.MaxLength = 2
        Me.txtTaxState.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        '
        'grpTech
        '
        Me.grpTech.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpTech.Location = New System.Drawing.Point(12, 212)
        Me.grpTech.Name = "grpTech"
        Me.grpTech.Size = New System.Drawing.Size(350, 52)
        Me.grpTech.TabIndex = 14
        Me.grpTech.Text = "Tech Support"
        '
        'lblId
        '
        Me.lblId.AutoSize = False
        Me.lblId.Location = New System.Drawing.Point(8, 22)
        Me.lblId.Name = "lblId"
        Me.lblId.Size = New System.Drawing.Size(44, 16)
        Me.lblId.TabIndex = 15
        Me.lblId.Text = "Id"
        '
        'txtId
        '
        Me.txtId.Location = New System.Drawing.Point(52, 20)
        Me.txtId.Name = "txtId"
        Me.txtId.Size = New System.Drawing.Size(56, 21)
        Me.txtId.TabIndex = 16
        '
        'lblStatus
        '
        Me.lblStatus.AutoSize = False
        Me.lblStatus.Location = New System.Drawing.Point(122, 22)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(44, 16)
        Me.lblStatus.TabIndex = 17
        Me.lblStatus.Text = "Status"
        '
        'txtStatus
        '
        Me.txtStatus.Location = New System.Drawing.Point(166, 20)
        Me.txtStatus.Name = "txtStatus"
        Me.txtStatus.Size = New System.Drawing.Size(56, 21)
        Me.txtStatus.TabIndex = 18
        '
        'lblAnchor
        '
        Me.lblAnchor.AutoSize = False
        Me.lblAnchor.Location = New System.Drawing.Point(236, 22)
        Me.lblAnchor.Name = "lblAnchor"
        Me.lblAnchor.Size = New System.Drawing.Size(44, 16)
        Me.lblAnchor.TabIndex = 19
        Me.lblAnchor.Text = "Anchor"
        '
        'txtAnchor
        '
        Me.txtAnchor.Location = New System.Drawing.Point(280, 20)
        Me.txtAnchor.Name = "txtAnchor"
        Me.txtAnchor.Size = New System.Drawing.Size(56, 21)
        Me.txtAnchor.TabIndex = 20
        '
        'btnHelp
        '
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnHelp.Location = New System.Drawing.Point(12, 276)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(82, 24)
        Me.btnHelp.TabIndex = 21
        Me.btnHelp.Text = "&Help"
        '
        'btnOK
        '
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOK.Location = New System.Drawing.Point(192, 276)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(82, 24)
        Me.btnOK.TabIndex = 22
        Me.btnOK.Text = "OK"
        '
        'btnCancel
        '
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(280, 276)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(82, 24)
        Me.btnCancel.TabIndex = 23
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.CausesValidation = False
        '
        'frmCoTaxMod
        '
        Me.AcceptButton = Me.btnOK
        Me.CancelButton = Me.btnCancel
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(374, 312)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.grpTech)
        Me.Controls.Add(Me.txtTaxState)
        Me.Controls.Add(Me.lblTaxState)
        Me.Controls.Add(Me.txtCutoff)
        Me.Controls.Add(Me.lblCutoff)
        Me.Controls.Add(Me.txtBasis)
        Me.Controls.Add(Me.lblBasis)
        Me.Controls.Add(Me.txtRate)
        Me.Controls.Add(Me.lblRate)
        Me.Controls.Add(Me.cboCalculation)
        Me.Controls.Add(Me.lblCalculation)
        Me.Controls.Add(Me.txtAbbreviation)
        Me.Controls.Add(Me.lblAbbreviation)
        Me.Controls.Add(Me.txtTitle)
        Me.Controls.Add(Me.lblTitle)
        Me.grpTech.Controls.Add(Me.lblId)
        Me.grpTech.Controls.Add(Me.txtId)
        Me.grpTech.Controls.Add(Me.lblStatus)
        Me.grpTech.Controls.Add(Me.txtStatus)
        Me.grpTech.Controls.Add(Me.lblAnchor)
        Me.grpTech.Controls.Add(Me.txtAnchor)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.HelpButton = False
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmCoTaxMod"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = " Form 1099 Tax or Deduction Setup"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents txtTitle As System.Windows.Forms.TextBox
    Friend WithEvents lblAbbreviation As System.Windows.Forms.Label
    Friend WithEvents txtAbbreviation As System.Windows.Forms.TextBox
    Friend WithEvents lblCalculation As System.Windows.Forms.Label
    Friend WithEvents cboCalculation As System.Windows.Forms.ComboBox
    Friend WithEvents lblRate As System.Windows.Forms.Label
    Friend WithEvents txtRate As System.Windows.Forms.TextBox
    Friend WithEvents lblBasis As System.Windows.Forms.Label
    Friend WithEvents txtBasis As System.Windows.Forms.TextBox
    Friend WithEvents lblCutoff As System.Windows.Forms.Label
    Friend WithEvents txtCutoff As System.Windows.Forms.TextBox
    Friend WithEvents lblTaxState As System.Windows.Forms.Label
    Friend WithEvents txtTaxState As System.Windows.Forms.TextBox
    Friend WithEvents grpTech As System.Windows.Forms.GroupBox
    Friend WithEvents lblId As System.Windows.Forms.Label
    Friend WithEvents txtId As System.Windows.Forms.TextBox
    Friend WithEvents lblStatus As System.Windows.Forms.Label
    Friend WithEvents txtStatus As System.Windows.Forms.TextBox
    Friend WithEvents lblAnchor As System.Windows.Forms.Label
    Friend WithEvents txtAnchor As System.Windows.Forms.TextBox
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
End Class
End Namespace
