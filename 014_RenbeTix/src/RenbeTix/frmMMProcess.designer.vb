Namespace RenbeTix
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMMProcess
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblFile = New System.Windows.Forms.Label
        Me.txtFile = New System.Windows.Forms.TextBox
        Me.btnView = New System.Windows.Forms.Button
        Me.btnHelp = New System.Windows.Forms.Button
        Me.btnClose = New System.Windows.Forms.Button
        Me.btnJournal = New System.Windows.Forms.Button
        Me.btnCreate = New System.Windows.Forms.Button
        Me.chkState = New System.Windows.Forms.CheckBox
        Me.rdoStateAll = New System.Windows.Forms.RadioButton
        Me.rdoStateOne = New System.Windows.Forms.RadioButton
        Me.usrState = New Controls.StatePicker
        Me.chkLocal = New System.Windows.Forms.CheckBox
        Me.pnlState = New System.Windows.Forms.Panel
        Me.cboStateSpecific = New System.Windows.Forms.ComboBox
        Me.rdoStateSpecific = New System.Windows.Forms.RadioButton
        Me.pnlLocal = New System.Windows.Forms.Panel
        Me.cboLocal = New System.Windows.Forms.ComboBox
        Me.rdoLocalOne = New System.Windows.Forms.RadioButton
        Me.rdoLocalAll = New System.Windows.Forms.RadioButton
        Me.btnSubmitter = New System.Windows.Forms.Button
        Me.btnLabel = New System.Windows.Forms.Button
        Me.btnBrowse = New System.Windows.Forms.Button
        Me.pnlState.SuspendLayout()
        Me.pnlLocal.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblFile
        '
        Me.lblFile.AutoSize = True
        Me.lblFile.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblFile.Location = New System.Drawing.Point(25, 28)
        Me.lblFile.Name = "lblFile"
        Me.lblFile.Size = New System.Drawing.Size(26, 13)
        Me.lblFile.TabIndex = 0
        Me.lblFile.Text = "File:"
        '
        'txtFile
        '
        Me.txtFile.Location = New System.Drawing.Point(57, 24)
        Me.txtFile.Name = "txtFile"
        Me.txtFile.Size = New System.Drawing.Size(339, 20)
        Me.txtFile.TabIndex = 1
        Me.txtFile.TabStop = False
        '
        'btnView
        '
        Me.btnView.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnView.Location = New System.Drawing.Point(436, 88)
        Me.btnView.Name = "btnView"
        Me.btnView.Size = New System.Drawing.Size(96, 24)
        Me.btnView.TabIndex = 8
        Me.btnView.Text = "View File"
        '
        'btnHelp
        '
        Me.btnHelp.CausesValidation = False
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnHelp.Location = New System.Drawing.Point(436, 217)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(96, 24)
        Me.btnHelp.TabIndex = 12
        Me.btnHelp.Text = "Help"
        '
        'btnClose
        '
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnClose.Location = New System.Drawing.Point(436, 187)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(96, 24)
        Me.btnClose.TabIndex = 11
        Me.btnClose.Text = "Close"
        '
        'btnJournal
        '
        Me.btnJournal.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnJournal.Location = New System.Drawing.Point(436, 118)
        Me.btnJournal.Name = "btnJournal"
        Me.btnJournal.Size = New System.Drawing.Size(96, 24)
        Me.btnJournal.TabIndex = 9
        Me.btnJournal.Text = "Journal"
        '
        'btnCreate
        '
        Me.btnCreate.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCreate.Location = New System.Drawing.Point(436, 50)
        Me.btnCreate.Name = "btnCreate"
        Me.btnCreate.Size = New System.Drawing.Size(96, 24)
        Me.btnCreate.TabIndex = 7
        Me.btnCreate.Text = "Create File"
        '
        'chkState
        '
        Me.chkState.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkState.Location = New System.Drawing.Point(16, 8)
        Me.chkState.Name = "chkState"
        Me.chkState.Size = New System.Drawing.Size(172, 16)
        Me.chkState.TabIndex = 0
        Me.chkState.Text = "Include state income tax data."
        '
        'rdoStateAll
        '
        Me.rdoStateAll.Enabled = False
        Me.rdoStateAll.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoStateAll.Location = New System.Drawing.Point(32, 32)
        Me.rdoStateAll.Name = "rdoStateAll"
        Me.rdoStateAll.Size = New System.Drawing.Size(268, 16)
        Me.rdoStateAll.TabIndex = 1
        Me.rdoStateAll.Text = "Include data for all states using federal specification."
        '
        'rdoStateOne
        '
        Me.rdoStateOne.Enabled = False
        Me.rdoStateOne.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoStateOne.Location = New System.Drawing.Point(32, 56)
        Me.rdoStateOne.Name = "rdoStateOne"
        Me.rdoStateOne.Size = New System.Drawing.Size(272, 16)
        Me.rdoStateOne.TabIndex = 2
        Me.rdoStateOne.Text = "Include data for one state using federal specification:"
        '
        'usrState
        '
        Me.usrState.Enabled = False
        Me.usrState.Location = New System.Drawing.Point(308, 52)
        Me.usrState.Name = "usrState"
        Me.usrState.Size = New System.Drawing.Size(56, 24)
        Me.usrState.Style = Support.cEnum.StateSet.AllStates
        Me.usrState.TabIndex = 3
        '
        'chkLocal
        '
        Me.chkLocal.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkLocal.Location = New System.Drawing.Point(16, 8)
        Me.chkLocal.Name = "chkLocal"
        Me.chkLocal.Size = New System.Drawing.Size(292, 16)
        Me.chkLocal.TabIndex = 0
        Me.chkLocal.Text = "Include local income tax data."
        '
        'pnlState
        '
        Me.pnlState.Controls.Add(Me.cboStateSpecific)
        Me.pnlState.Controls.Add(Me.rdoStateSpecific)
        Me.pnlState.Controls.Add(Me.usrState)
        Me.pnlState.Controls.Add(Me.chkState)
        Me.pnlState.Controls.Add(Me.rdoStateAll)
        Me.pnlState.Controls.Add(Me.rdoStateOne)
        Me.pnlState.Location = New System.Drawing.Point(13, 52)
        Me.pnlState.Name = "pnlState"
        Me.pnlState.Size = New System.Drawing.Size(408, 108)
        Me.pnlState.TabIndex = 3
        Me.pnlState.Visible = False
        '
        'cboStateSpecific
        '
        Me.cboStateSpecific.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboStateSpecific.Enabled = False
        Me.cboStateSpecific.Location = New System.Drawing.Point(240, 76)
        Me.cboStateSpecific.MaxDropDownItems = 20
        Me.cboStateSpecific.Name = "cboStateSpecific"
        Me.cboStateSpecific.Size = New System.Drawing.Size(120, 21)
        Me.cboStateSpecific.TabIndex = 5
        '
        'rdoStateSpecific
        '
        Me.rdoStateSpecific.Enabled = False
        Me.rdoStateSpecific.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoStateSpecific.Location = New System.Drawing.Point(32, 80)
        Me.rdoStateSpecific.Name = "rdoStateSpecific"
        Me.rdoStateSpecific.Size = New System.Drawing.Size(204, 16)
        Me.rdoStateSpecific.TabIndex = 4
        Me.rdoStateSpecific.Text = "Generate file in a state specific format:"
        '
        'pnlLocal
        '
        Me.pnlLocal.Controls.Add(Me.cboLocal)
        Me.pnlLocal.Controls.Add(Me.rdoLocalOne)
        Me.pnlLocal.Controls.Add(Me.rdoLocalAll)
        Me.pnlLocal.Controls.Add(Me.chkLocal)
        Me.pnlLocal.Location = New System.Drawing.Point(13, 166)
        Me.pnlLocal.Name = "pnlLocal"
        Me.pnlLocal.Size = New System.Drawing.Size(408, 80)
        Me.pnlLocal.TabIndex = 4
        Me.pnlLocal.Visible = False
        '
        'cboLocal
        '
        Me.cboLocal.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboLocal.Enabled = False
        Me.cboLocal.Location = New System.Drawing.Point(192, 52)
        Me.cboLocal.Name = "cboLocal"
        Me.cboLocal.Size = New System.Drawing.Size(172, 21)
        Me.cboLocal.TabIndex = 3
        '
        'rdoLocalOne
        '
        Me.rdoLocalOne.Enabled = False
        Me.rdoLocalOne.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoLocalOne.Location = New System.Drawing.Point(32, 56)
        Me.rdoLocalOne.Name = "rdoLocalOne"
        Me.rdoLocalOne.Size = New System.Drawing.Size(156, 16)
        Me.rdoLocalOne.TabIndex = 2
        Me.rdoLocalOne.Text = "Include data for one locality:"
        '
        'rdoLocalAll
        '
        Me.rdoLocalAll.Enabled = False
        Me.rdoLocalAll.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoLocalAll.Location = New System.Drawing.Point(32, 32)
        Me.rdoLocalAll.Name = "rdoLocalAll"
        Me.rdoLocalAll.Size = New System.Drawing.Size(276, 16)
        Me.rdoLocalAll.TabIndex = 1
        Me.rdoLocalAll.Text = "Include data for all localities."
        '
        'btnSubmitter
        '
        Me.btnSubmitter.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnSubmitter.Location = New System.Drawing.Point(436, 20)
        Me.btnSubmitter.Name = "btnSubmitter"
        Me.btnSubmitter.Size = New System.Drawing.Size(96, 24)
        Me.btnSubmitter.TabIndex = 6
        Me.btnSubmitter.Text = "Submitter Setup..."
        '
        'btnLabel
        '
        Me.btnLabel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnLabel.Location = New System.Drawing.Point(436, 148)
        Me.btnLabel.Name = "btnLabel"
        Me.btnLabel.Size = New System.Drawing.Size(96, 24)
        Me.btnLabel.TabIndex = 10
        Me.btnLabel.Text = "Disk Labels..."
        '
        'btnBrowse
        '
        Me.btnBrowse.Location = New System.Drawing.Point(397, 23)
        Me.btnBrowse.Name = "btnBrowse"
        Me.btnBrowse.Size = New System.Drawing.Size(24, 22)
        Me.btnBrowse.TabIndex = 2
        Me.btnBrowse.Text = "..."
        Me.btnBrowse.UseVisualStyleBackColor = True
        '
        'frmMMProcess
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnClose
        Me.ClientSize = New System.Drawing.Size(549, 282)
        Me.Controls.Add(Me.btnBrowse)
        Me.Controls.Add(Me.btnLabel)
        Me.Controls.Add(Me.btnSubmitter)
        Me.Controls.Add(Me.pnlLocal)
        Me.Controls.Add(Me.pnlState)
        Me.Controls.Add(Me.txtFile)
        Me.Controls.Add(Me.btnView)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnJournal)
        Me.Controls.Add(Me.btnCreate)
        Me.Controls.Add(Me.lblFile)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmMMProcess"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = " Electronic File Processing - Forms W-2"
        Me.pnlState.ResumeLayout(False)
        Me.pnlLocal.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents btnBrowse As System.Windows.Forms.Button
    Friend WithEvents lblFile As System.Windows.Forms.Label
    Friend WithEvents txtFile As System.Windows.Forms.TextBox
    Friend WithEvents btnView As System.Windows.Forms.Button
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents btnJournal As System.Windows.Forms.Button
    Friend WithEvents usrState As Controls.StatePicker
    Friend WithEvents rdoStateOne As System.Windows.Forms.RadioButton
    Friend WithEvents chkLocal As System.Windows.Forms.CheckBox
    Friend WithEvents pnlState As System.Windows.Forms.Panel
    Friend WithEvents pnlLocal As System.Windows.Forms.Panel
    Friend WithEvents rdoLocalAll As System.Windows.Forms.RadioButton
    Friend WithEvents rdoLocalOne As System.Windows.Forms.RadioButton
    Friend WithEvents cboLocal As System.Windows.Forms.ComboBox
    Friend WithEvents chkState As System.Windows.Forms.CheckBox
    Friend WithEvents rdoStateAll As System.Windows.Forms.RadioButton
    Friend WithEvents btnSubmitter As System.Windows.Forms.Button
    Friend WithEvents btnCreate As System.Windows.Forms.Button
    Friend WithEvents btnLabel As System.Windows.Forms.Button
    Friend WithEvents rdoStateSpecific As System.Windows.Forms.RadioButton
    Friend WithEvents cboStateSpecific As System.Windows.Forms.ComboBox
End Class
End Namespace
