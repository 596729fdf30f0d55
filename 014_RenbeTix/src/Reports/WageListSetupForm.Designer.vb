Namespace Reports
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class WageListSetupForm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso Not components Is Nothing Then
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
        Me.cboLineSpacing = New System.Windows.Forms.ComboBox
        Me.lblLineSpacing = New System.Windows.Forms.Label
        Me.cboSortOrder = New System.Windows.Forms.ComboBox
        Me.lblSortOrder = New System.Windows.Forms.Label
        Me.cboNameFormat = New System.Windows.Forms.ComboBox
        Me.lblNameFormat = New System.Windows.Forms.Label
        Me.grpData = New System.Windows.Forms.GroupBox
        Me.chkWeeks = New System.Windows.Forms.CheckBox
        Me.chkHours = New System.Windows.Forms.CheckBox
        Me.chkExemptWages = New System.Windows.Forms.CheckBox
        Me.chkTaxableWages = New System.Windows.Forms.CheckBox
        Me.chkExcessSubjectWages = New System.Windows.Forms.CheckBox
        Me.chkSubjectWages = New System.Windows.Forms.CheckBox
        Me.chkExcessWages = New System.Windows.Forms.CheckBox
        Me.chkTotalWages = New System.Windows.Forms.CheckBox
        Me.chkIncludeAccountNumber = New System.Windows.Forms.CheckBox
        Me.chkIncludeFEIN = New System.Windows.Forms.CheckBox
        Me.chkRound = New System.Windows.Forms.CheckBox
        Me.btnHelp = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnOK = New System.Windows.Forms.Button
        Me.grpData.SuspendLayout()
        Me.SuspendLayout()
        '
        'cboLineSpacing
        '
        Me.cboLineSpacing.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboLineSpacing.Location = New System.Drawing.Point(404, 70)
        Me.cboLineSpacing.Name = "cboLineSpacing"
        Me.cboLineSpacing.Size = New System.Drawing.Size(184, 21)
        Me.cboLineSpacing.TabIndex = 6
        '
        'lblLineSpacing
        '
        Me.lblLineSpacing.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblLineSpacing.Location = New System.Drawing.Point(268, 73)
        Me.lblLineSpacing.Name = "lblLineSpacing"
        Me.lblLineSpacing.Size = New System.Drawing.Size(132, 16)
        Me.lblLineSpacing.TabIndex = 5
        Me.lblLineSpacing.Text = "Line Spacing:"
        '
        'cboSortOrder
        '
        Me.cboSortOrder.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSortOrder.Location = New System.Drawing.Point(404, 43)
        Me.cboSortOrder.Name = "cboSortOrder"
        Me.cboSortOrder.Size = New System.Drawing.Size(184, 21)
        Me.cboSortOrder.TabIndex = 4
        '
        'lblSortOrder
        '
        Me.lblSortOrder.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblSortOrder.Location = New System.Drawing.Point(268, 46)
        Me.lblSortOrder.Name = "lblSortOrder"
        Me.lblSortOrder.Size = New System.Drawing.Size(132, 16)
        Me.lblSortOrder.TabIndex = 3
        Me.lblSortOrder.Text = "Sorting Option:"
        '
        'cboNameFormat
        '
        Me.cboNameFormat.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboNameFormat.Location = New System.Drawing.Point(404, 16)
        Me.cboNameFormat.Name = "cboNameFormat"
        Me.cboNameFormat.Size = New System.Drawing.Size(184, 21)
        Me.cboNameFormat.TabIndex = 2
        '
        'lblNameFormat
        '
        Me.lblNameFormat.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblNameFormat.Location = New System.Drawing.Point(268, 19)
        Me.lblNameFormat.Name = "lblNameFormat"
        Me.lblNameFormat.Size = New System.Drawing.Size(132, 16)
        Me.lblNameFormat.TabIndex = 1
        Me.lblNameFormat.Text = "Employee Name Format:"
        '
        'grpData
        '
        Me.grpData.Controls.Add(Me.chkWeeks)
        Me.grpData.Controls.Add(Me.chkHours)
        Me.grpData.Controls.Add(Me.chkExemptWages)
        Me.grpData.Controls.Add(Me.chkTaxableWages)
        Me.grpData.Controls.Add(Me.chkExcessSubjectWages)
        Me.grpData.Controls.Add(Me.chkSubjectWages)
        Me.grpData.Controls.Add(Me.chkExcessWages)
        Me.grpData.Controls.Add(Me.chkTotalWages)
        Me.grpData.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpData.Location = New System.Drawing.Point(16, 16)
        Me.grpData.Name = "grpData"
        Me.grpData.Size = New System.Drawing.Size(224, 214)
        Me.grpData.TabIndex = 0
        Me.grpData.TabStop = False
        Me.grpData.Text = "Data to be Included in the Report"
        '
        'chkWeeks
        '
        Me.chkWeeks.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkWeeks.Location = New System.Drawing.Point(20, 182)
        Me.chkWeeks.Name = "chkWeeks"
        Me.chkWeeks.Size = New System.Drawing.Size(176, 16)
        Me.chkWeeks.TabIndex = 7
        Me.chkWeeks.Text = "Total weeks worked."
        '
        'chkHours
        '
        Me.chkHours.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkHours.Location = New System.Drawing.Point(20, 160)
        Me.chkHours.Name = "chkHours"
        Me.chkHours.Size = New System.Drawing.Size(176, 16)
        Me.chkHours.TabIndex = 6
        Me.chkHours.Text = "Total hours worked."
        '
        'chkExemptWages
        '
        Me.chkExemptWages.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkExemptWages.Location = New System.Drawing.Point(20, 138)
        Me.chkExemptWages.Name = "chkExemptWages"
        Me.chkExemptWages.Size = New System.Drawing.Size(176, 16)
        Me.chkExemptWages.TabIndex = 5
        Me.chkExemptWages.Text = "Exempt wages."
        '
        'chkTaxableWages
        '
        Me.chkTaxableWages.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkTaxableWages.Location = New System.Drawing.Point(20, 116)
        Me.chkTaxableWages.Name = "chkTaxableWages"
        Me.chkTaxableWages.Size = New System.Drawing.Size(176, 16)
        Me.chkTaxableWages.TabIndex = 4
        Me.chkTaxableWages.Text = "Taxable wages."
        '
        'chkExcessSubjectWages
        '
        Me.chkExcessSubjectWages.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkExcessSubjectWages.Location = New System.Drawing.Point(20, 94)
        Me.chkExcessSubjectWages.Name = "chkExcessSubjectWages"
        Me.chkExcessSubjectWages.Size = New System.Drawing.Size(176, 16)
        Me.chkExcessSubjectWages.TabIndex = 3
        Me.chkExcessSubjectWages.Text = "Excess wages subject to tax."
        '
        'chkSubjectWages
        '
        Me.chkSubjectWages.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkSubjectWages.Location = New System.Drawing.Point(20, 72)
        Me.chkSubjectWages.Name = "chkSubjectWages"
        Me.chkSubjectWages.Size = New System.Drawing.Size(176, 16)
        Me.chkSubjectWages.TabIndex = 2
        Me.chkSubjectWages.Text = "Total wages subject to tax."
        '
        'chkExcessWages
        '
        Me.chkExcessWages.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkExcessWages.Location = New System.Drawing.Point(20, 50)
        Me.chkExcessWages.Name = "chkExcessWages"
        Me.chkExcessWages.Size = New System.Drawing.Size(176, 16)
        Me.chkExcessWages.TabIndex = 1
        Me.chkExcessWages.Text = "Excess wages."
        '
        'chkTotalWages
        '
        Me.chkTotalWages.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkTotalWages.Location = New System.Drawing.Point(20, 28)
        Me.chkTotalWages.Name = "chkTotalWages"
        Me.chkTotalWages.Size = New System.Drawing.Size(176, 16)
        Me.chkTotalWages.TabIndex = 0
        Me.chkTotalWages.Text = "Total wages."
        '
        'chkIncludeAccountNumber
        '
        Me.chkIncludeAccountNumber.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkIncludeAccountNumber.Location = New System.Drawing.Point(268, 132)
        Me.chkIncludeAccountNumber.Name = "chkIncludeAccountNumber"
        Me.chkIncludeAccountNumber.Size = New System.Drawing.Size(320, 16)
        Me.chkIncludeAccountNumber.TabIndex = 8
        Me.chkIncludeAccountNumber.Text = "Include the state unemployment insurance account number."
        '
        'chkIncludeFEIN
        '
        Me.chkIncludeFEIN.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkIncludeFEIN.Location = New System.Drawing.Point(268, 110)
        Me.chkIncludeFEIN.Name = "chkIncludeFEIN"
        Me.chkIncludeFEIN.Size = New System.Drawing.Size(320, 16)
        Me.chkIncludeFEIN.TabIndex = 7
        Me.chkIncludeFEIN.Text = "Include the federal employer identification number."
        '
        'chkRound
        '
        Me.chkRound.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkRound.Location = New System.Drawing.Point(268, 154)
        Me.chkRound.Name = "chkRound"
        Me.chkRound.Size = New System.Drawing.Size(320, 16)
        Me.chkRound.TabIndex = 9
        Me.chkRound.Text = "Round all amounts to the nearest dollar."
        '
        'btnHelp
        '
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnHelp.Location = New System.Drawing.Point(492, 206)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(96, 24)
        Me.btnHelp.TabIndex = 12
        Me.btnHelp.Text = "Help"
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(388, 206)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(96, 24)
        Me.btnCancel.TabIndex = 11
        Me.btnCancel.Text = "Cancel"
        '
        'btnOK
        '
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOK.Location = New System.Drawing.Point(284, 206)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(96, 24)
        Me.btnOK.TabIndex = 10
        Me.btnOK.Text = "OK"
        '
        'frmRxTX_XX_WageList_Setup
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(606, 249)
        Me.Controls.Add(Me.cboLineSpacing)
        Me.Controls.Add(Me.lblLineSpacing)
        Me.Controls.Add(Me.cboSortOrder)
        Me.Controls.Add(Me.lblSortOrder)
        Me.Controls.Add(Me.cboNameFormat)
        Me.Controls.Add(Me.lblNameFormat)
        Me.Controls.Add(Me.grpData)
        Me.Controls.Add(Me.chkIncludeAccountNumber)
        Me.Controls.Add(Me.chkIncludeFEIN)
        Me.Controls.Add(Me.chkRound)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmRxTX_XX_WageList_Setup"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = " Unemployment Wage List Report Setup"
        Me.grpData.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents cboLineSpacing As System.Windows.Forms.ComboBox
    Friend WithEvents lblLineSpacing As System.Windows.Forms.Label
    Friend WithEvents cboSortOrder As System.Windows.Forms.ComboBox
    Friend WithEvents lblSortOrder As System.Windows.Forms.Label
    Friend WithEvents cboNameFormat As System.Windows.Forms.ComboBox
    Friend WithEvents lblNameFormat As System.Windows.Forms.Label
    Friend WithEvents grpData As System.Windows.Forms.GroupBox
    Friend WithEvents chkWeeks As System.Windows.Forms.CheckBox
    Friend WithEvents chkHours As System.Windows.Forms.CheckBox
    Friend WithEvents chkExemptWages As System.Windows.Forms.CheckBox
    Friend WithEvents chkTaxableWages As System.Windows.Forms.CheckBox
    Friend WithEvents chkExcessSubjectWages As System.Windows.Forms.CheckBox
    Friend WithEvents chkSubjectWages As System.Windows.Forms.CheckBox
    Friend WithEvents chkExcessWages As System.Windows.Forms.CheckBox
    Friend WithEvents chkTotalWages As System.Windows.Forms.CheckBox
    Friend WithEvents chkIncludeAccountNumber As System.Windows.Forms.CheckBox
    Friend WithEvents chkIncludeFEIN As System.Windows.Forms.CheckBox
    Friend WithEvents chkRound As System.Windows.Forms.CheckBox
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
End Class
End Namespace
